' Handles the form's button, label, group-box, check-box and mouse events: saving the picture as
' an image file, writing settings, status and wave or distribution data to CSV or INI text files,
' picking display colours, enabling only the inputs the chosen wave and distribution types use,
' and showing the mouse position. The save buttons pass a type string to DataSave, with an empty
' file name so a save dialog opens; the status button passes fixed paths instead. Colour edits
' always run setColor, then SetColors, then DrawAll, so the alpha and the label colours are
' refreshed before redrawing. The handlers share bStartUp as a gate, along with ImageFileName and
' the colour fields.
Imports System.Environment
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 画像の保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' While bStartUp is True the handler returns at once. Every handler in this file except
        ' Button3_Click checks it, and DataSave sets it back to False when it finishes.
        If bStartUp = True Then Exit Sub

        Dim wExtension As String
        Dim wDir As String
        Dim iReply As Integer
        Dim wCurDir As String

        '*****保存のファイル名
        If ImageFileName = "" Then
            ' With no image saved yet, the prompt proposes Image.JPG on the desktop. After a save
            ' it proposes the last saved path.
            wCurDir = GetFolderPath(SpecialFolder.DesktopDirectory) + "\Image.JPG"
        Else
            wCurDir = ImageFileName
        End If

再入力:
        ' Each jump back to this label shows the prompt again, prefilled with the text the user
        ' last typed. The user can therefore correct a bad extension without retyping the whole
        ' path.
        wCurDir = InputBox("ファイルをｴｸｽﾃﾝｼｮﾝを含め指定ください。" + vbCrLf +
             "ファイル形式はBMP,JPEG,GIF,TIFF,PNGです。" + vbCrLf + vbCrLf +
             "例：Drv:\Dir\filename.JPG　" + vbCrLf +
                    "　Drv:\Dir\filename.PNG",
                "フォルダー", wCurDir)

        ' InputBox returns an empty string on Cancel and also when the box is cleared, so both end
        ' the save.
        If wCurDir = "" Then
            Exit Sub
        End If

        wExtension = System.IO.Path.GetExtension(wCurDir)
        wExtension = wExtension.ToUpper
        ' The extension is upper-cased before the test, so "a.png" passes. A path with no
        ' extension gives "" and is rejected, like any unlisted extension.
        If wExtension <> ".BMP" And wExtension <> ".JPG" And wExtension <> ".JPEG" And wExtension <> ".GIF" And wExtension <> ".TIF" And wExtension <> ".TIFF" And wExtension <> ".PNG" Then
            MsgBox("ｴｸｽﾃﾝｼｮﾝが不正です！", , "注意")
            GoTo 再入力
        End If

        ' Yes falls through and overwrites the file, No asks for another name, and Cancel abandons
        ' the save.
        If File.Exists(wCurDir) = True Then
            iReply = MsgBox("同じファイル名が存在します。" + vbCrLf +
                             "上書きしますか？", MsgBoxStyle.YesNoCancel, "確認")
            If iReply = vbCancel Then
                Exit Sub
            End If
            If iReply = vbNo Then
                GoTo 再入力
            End If
        End If

        wDir = Path.GetDirectoryName(wCurDir)
        ' The target folder must already exist; no folder is created here.
        If Directory.Exists(wDir) = True Then
            ' The file is written in the format its extension names.
            Dim wFormat As Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
            If wExtension = ".BMP" Then wFormat = Imaging.ImageFormat.Bmp
            If wExtension = ".GIF" Then wFormat = Imaging.ImageFormat.Gif
            If wExtension = ".TIF" Or wExtension = ".TIFF" Then wFormat = Imaging.ImageFormat.Tiff
            If wExtension = ".PNG" Then wFormat = Imaging.ImageFormat.Png
            ' Both ".JPG" and ".JPEG" match none of the tests above, so they keep the Jpeg
            ' default.
            PictureBox1.Image.Save(wCurDir, wFormat)
            MsgBox("画像を" + vbCrLf +
                    wCurDir + vbCrLf + " として保存しました。", , "情報")
            ' The remembered path becomes the next default in the prompt and is written as
            ' 画像保存ファイル名 by DataSave for SETTING and STATUS.
            ImageFileName = wCurDir
        Else
            MsgBox("フォルダーが有りません。")
        End If
    End Sub
    ''' <summary>
    ''' 設定値の選択と保存.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If bStartUp = True Then Exit Sub
        ' An empty file name makes DataSave open its save dialog.
        DataSave("SETTING", "")
    End Sub
    ''' <summary>
    ''' 設定値の選択と読込.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If bStartUp = True Then Exit Sub
        DataOpen("SETTING", "")
    End Sub
    ''' <summary>
    ''' 現状設定値の保存.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If bStartUp = True Then Exit Sub
        Dim sTime As String
        ' A non-empty path skips the dialog and the .csv check. Last.ini in the current directory
        ' is overwritten on every press.
        DataSave("STATUS", System.Environment.CurrentDirectory + "\Last.ini")
        ' The parts are not zero-padded. For hour 9, minute 5 and second 7 the tail is "_9_5_7".
        ' The underscores keep the numbers apart, so the second copy gets a name based on the
        ' time.
        sTime = Now.Month.ToString + "_" + Now.Day.ToString + "_" + Now.Hour.ToString + "_" + Now.Minute.ToString + "_" + Now.Second.ToString
        DataSave("STATUS", System.Environment.CurrentDirectory + "\temporary_" + sTime + ".ini")
    End Sub
    ''' <summary>
    ''' 音源波形保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If bStartUp = True Then Exit Sub
        DataSave("SOUND SOURCE", "")
    End Sub
    ''' <summary>
    ''' ファイル保存分布関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If bStartUp = True Then Exit Sub
        DataSave("DISTRIBUTE SOURCE", "")
    End Sub
    ''' <summary>
    ''' 音源波形読込
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If bStartUp = True Then Exit Sub
        DataOpen("SOUND SOURCE", "")
    End Sub
    ''' <summary>
    ''' 元分布関数読込
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If bStartUp = True Then Exit Sub
        DataOpen("DISTRIBUTE SOURCE", "")
    End Sub
    ''' <summary>
    ''' 分布関数保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        If bStartUp = True Then Exit Sub
        DataSave("DISTRIBUTE FUNCS", "")
    End Sub
    ''' <summary>
    ''' 分布波形保存
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If bStartUp = True Then Exit Sub
        DataSave("DISTRIBUTED WAVE", "")
    End Sub
    ''' <summary>
    ''' 設定色変更.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub GroupBox1_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox1.DoubleClick
        If bStartUp = True Then Exit Sub
        setColorChar()
    End Sub
    ''' <summary>
    ''' 色変更.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub GroupBox2_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox2.DoubleClick
        If bStartUp = True Then Exit Sub
        setColorwave()
    End Sub
    ''' <summary>
    ''' 色変更.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub GroupBox3_DoubleClick(sender As Object, e As EventArgs) Handles GroupBox3.DoubleClick
        If bStartUp = True Then Exit Sub
        setColorDistribution()
    End Sub
    ''' <summary>
    ''' ﾏｳｽの位置を表示.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Sub Form1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If bStartUp = True Then Exit Sub
        ' Over PictureBox1 the mouse events go to that control, so this handler reports raw form
        ' pixels only outside the picture.
        Label6.Text = "X=" + Format(e.X, "0.00pixel") + " Y=" + Format(e.Y, "0.00pixel")
    End Sub

    ''' <summary>
    ''' 計算描画：選択に合わせて入力を有効にし、描画する.
    ''' </summary>
    Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If bStartUp = True Then Exit Sub
        ' The enable states are set first, so DrawAll runs with inputs that match the current
        ' radio and check choices.
        WaveRadiobuttonCheckBoxEnableControl()
        DistRadiobuttonCheckBoxEnableControl()
        CheckBox9EnableControl()
        ' The per-wavelength display (CheckBox19) can only be used while CheckBox1 is on, and
        ' CheckBox18 only while CheckBox3 is on.
        CheckBox19.Enabled = CheckBox1.Checked
        CheckBox18.Enabled = CheckBox3.Checked
        DrawAll()
    End Sub
    ''' <summary>
    ''' 記憶の色：記憶した元波形1～4の表示色.
    ''' </summary>
    Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If bStartUp = True Then Exit Sub
        ' The four dialogs open one after another. Cancel on any of them keeps that colour and
        ' moves on to the next.
        setColor(ColorOrgWave1)
        setColor(ColorOrgWave2)
        setColor(ColorOrgWave3)
        setColor(ColorOrgWave4)
        ' SetColors reapplies the alpha from TextBox23 to the chosen colours before redrawing.
        SetColors()
        DrawAll()
    End Sub
    ''' <summary>
    ''' ラベルの示す色の変更.
    ''' </summary>
    Sub Label16_DoubleClick(sender As Object, e As EventArgs) Handles Label16.DoubleClick, Label17.DoubleClick,
        Label23.DoubleClick, Label24.DoubleClick, Label25.DoubleClick, Label26.DoubleClick, Label27.DoubleClick
        If bStartUp = True Then Exit Sub
        ' A single handler serves all seven labels. The sender decides which colour field the
        ' dialog edits, so each double-click opens exactly one dialog.
        If sender Is Label16 Then setColor(ColorWaveDistributed)
        If sender Is Label17 Then setColor(Color1stTimeLag)
        If sender Is Label23 Then setColor(ColorWaveDistributed2)
        If sender Is Label24 Then setColor(ColorOrgWave)
        If sender Is Label25 Then setColor(ColorOrgDistribution)
        If sender Is Label26 Then setColor(ColorDistribution)
        If sender Is Label27 Then setColor(ColorDistribution2)
        SetColors()
        DrawAll()
    End Sub
    ''' <summary>
    ''' 元波形記憶1～4：チェックした時の元音圧波形を記憶する.
    ''' </summary>
    Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged,
        CheckBox13.CheckedChanged, CheckBox14.CheckedChanged, CheckBox15.CheckedChanged
        If bStartUp = True Then Exit Sub
        ' Checking a box stores the current OrgWaveData in that slot. Unchecking leaves the stored
        ' data in place and only redraws.
        If sender Is CheckBox12 And CheckBox12.Checked Then OrgWaveData1 = OrgWaveData.Clone()
        If sender Is CheckBox13 And CheckBox13.Checked Then OrgWaveData2 = OrgWaveData.Clone()
        If sender Is CheckBox14 And CheckBox14.Checked Then OrgWaveData3 = OrgWaveData.Clone()
        If sender Is CheckBox15 And CheckBox15.Checked Then OrgWaveData4 = OrgWaveData.Clone()
        DrawAll()
    End Sub
    ''' <summary>
    ''' ﾏｳｽの位置をλと％で表示：DrawAllが値1を描く高さが100%.
    ''' </summary>
    Sub PictureBox1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If bStartUp = True Then Exit Sub
        ' The picture is divided into bands of pixelYDispHeight+pixelYspace. For example, with
        ' height 100 and space 20, e.Y=150 gives band g0=1, centre 1*120+20+50=190, and
        ' Y=(190-150)/50*100=80.0%.
        Dim g0 As Integer = Fix(e.Y / (pixelYDispHeight + pixelYspace))
        Dim sngYCentor As Single = g0 * (pixelYDispHeight + pixelYspace) + pixelYspace + pixelYDispHeight / 2
        ' X counts wavelengths from the left margin. With pixelXspace 40 and pixelOneLambda 50,
        ' e.X=140 shows 2.00λ.
        Label6.Text = "X=" + Format((e.X - pixelXspace) / pixelOneLambda, "0.00") + "λ Y=" +
            Format((sngYCentor - e.Y) / (pixelYDispHeight / 2) * 100, "0.0") + "%"
    End Sub
    ''' <summary>
    ''' 右クリックの位置をピクセルで表示.
    ''' </summary>
    Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If bStartUp = True Then Exit Sub
        ' A Click raised by the mouse carries MouseEventArgs, so the button and position can be
        ' read. Only a right click updates the label.
        Dim m As MouseEventArgs = e
        If m.Button = MouseButtons.Right Then
            Label6.Text = "X=" + Format(m.X, "0.00pixel") + " Y=" + Format(m.Y, "0.00pixel")
        End If
    End Sub

    ''' <summary>
    ''' 取説の印刷用のヘルプファイル
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The help file must sit beside the executable. It is opened twice, once through Explorer
        ' and once with the word processor at a fixed install path; the two launches do not depend
        ' on each other: a program that is missing is reported after both were tried. The path is
        ' quoted, so a folder name with spaces stays one argument.
        Dim sCommand As String
        On Error Resume Next
        Shell("Explorer.exe """ + My.Application.Info.DirectoryPath _
             + "\音速分散減衰の取説_help.mht""", AppWinStyle.NormalFocus)
        sCommand = "C:\Program Files\Microsoft Office\root\Office16\WINWORD.EXE """ +
                                   My.Application.Info.DirectoryPath + "\音速分散減衰の取説_help.mht"""
        Shell(sCommand, AppWinStyle.NormalFocus)
        If Err.Number <> 0 Then MsgBox(Err.Description, , "取説")
    End Sub

    ''' <summary>
    ''' Writes one kind of data, selected by type, to a text file. A non-empty sFileName is used as
    ''' given. Otherwise a CSV save dialog supplies the name for the six known types, and any other
    ''' type returns without writing.
    ''' </summary>
    Private Sub DataSave(ByVal type As String, ByVal sFileName As String)
        Dim i, j As Integer
        Dim sData As String
        sData = ""
        ' Any runtime error jumps to errDMB, which shows the error and restores the cursor.
        On Error GoTo errDMB
        Dim sSelectedFile As String
        If sFileName <> "" Then
            sSelectedFile = sFileName
        Else
            ' The G CODE types need an explicit file name; without one, nothing is written.
            If (type = "G CODE" Or type = "G CODE Axis") Then
                Exit Sub
            ElseIf type = "SETTING" Or type = "STATUS" Or type = "SOUND SOURCE" _
                Or type = "DISTRIBUTE SOURCE" Or type = "DISTRIBUTE FUNCS" Or type = "DISTRIBUTED WAVE" Then
                'SaveFileDialog1の設定。
                With SaveFileDialog1
                    ' RestoreDirectory puts the working directory back after the dialog, and
                    ' OverwritePrompt lets the dialog confirm replacing an existing file.
                    .RestoreDirectory = True
                    .OverwritePrompt = True
                    If type = "SETTING" Then .Title = "Save Data As..."
                    If type = "SOUND SOURCE" Then .Title = "Save Sound Source As..."
                    If type = "DISTRIBUTE SOURCE" Then .Title = "Save Distribution As..."
                    If type = "DISTRIBUTE FUNCS" Then .Title = "Save Distribute Functions As..."
                    If type = "DISTRIBUTED WAVE" Then .Title = "Save Distributed Waves As..."
                    .Filter = "CSV(*.csv)|*.csv"
                    .DefaultExt = "csv"
                    .FilterIndex = 1     'Filter combobox first
                    .AddExtension = True 'auto add extension

                    ' Cancel ends the save. LCase makes the test case-insensitive, so only a name
                    ' ending in .csv goes on.
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The comparison ignores case, so "data.CSV" is taken too.
                        If LCase(Path.GetExtension(.FileName)) = ".csv" Then
                            sSelectedFile = .FileName
                        Else
                            MsgBox("Can be use CSV only", , "Caution")
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                    ' This reads the same FileName the check above accepted.
                    sSelectedFile = .FileName
                End With
            Else
                Exit Sub
            End If
        End If
        ' An empty name or a bare wildcard pattern is refused here.
        If sSelectedFile = "" Or sSelectedFile = "*.csv" Or sSelectedFile = "*.nc" Then
            Exit Sub
        End If
        ' Refresh paints the wait cursor before the long string building begins.
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        '''pass String
        If type = "SOUND SOURCE" Then
            ' Layout: a header line, "Data Length =,n", then one "index,value" row per sample with
            ' five decimals, then "Last Data =,". With iWaveTotalData 3, rows 0 to 2 are written.
            sData = type + ",Velocity Distributon: Soune Source:" + sSelectedFile + ", Date=," +
                Now.ToString + "(c)Rallemex Supersonic Labs.,Co.,Ltd. " + vbCrLf
            sData = sData + "Data Length =," + Format(iWaveTotalData, "0") + vbCrLf
            For i = 0 To iWaveTotalData - 1
                sData = sData + Format(i, "0") + "," + Format(OrgWaveData(i), "0.00000") + vbCrLf
            Next i
            sData = sData + "Last Data =,"
            ' False replaces any earlier content. The closing LastData line is appended afterwards
            ' at the end of the method.
            My.Computer.FileSystem.WriteAllText(sSelectedFile, sData, False)
        End If
        ' This uses the same layout as SOUND SOURCE, taking iDistributionWidth samples from
        ' OrgDistForm.
        If type = "DISTRIBUTE SOURCE" Then
            sData = type + ",Velocity Distributon: Distribute Source:" + sSelectedFile + ", Date=," +
                   Now.ToString + "(c)Rallemex Supersonic Labs.,Co.,Ltd. " + vbCrLf
            sData = sData + "Data Length =," + Format(iDistributionWidth, "0") + vbCrLf
            For i = 0 To iDistributionWidth - 1
                sData = sData + Format(i, "0") + "," + Format(OrgDistForm(i), "0.00000") + vbCrLf
            Next i
            sData = sData + "Last Data =,"
            My.Computer.FileSystem.WriteAllText(sSelectedFile, sData, False)
        End If
        If type = "DISTRIBUTE FUNCS" Then
            sData = type + ",Velocity Distributon: Distributed Functions:" + sSelectedFile + ", Date=,"
            sData = sData + Now.ToString + "(c)Rallemex Supersonic Labs.,Co.,Ltd. " + vbCrLf
            ' The second line gives both the row length and the number of graphs, which is the
            ' column count.
            sData = sData + "Data Length =," + Format(iDistributionWidth, "0") + ",Data Width =," + Format(iNoOfGraph, "0") + vbCrLf
            ' The header row reads "No.=,0,1,…", with one column number per graph.
            sData = sData + "No.="
            For i = 0 To iNoOfGraph - 1
                sData = sData + "," + Format(i, "0")
            Next i
            sData = sData + vbCrLf
            ' Each row starts with its index, followed by DistForm(graph, point) for every graph.
            ' The rows run over iDistributionTotalLength.
            For i = 0 To iDistributionTotalLength - 1
                sData = sData + Format(i, "0")
                For j = 0 To iNoOfGraph - 1
                    sData = sData + "," + Format(DistForm(j, i), "0.00000")
                Next j
                sData = sData + vbCrLf
            Next i
            sData = sData + "Last Data =,"
            My.Computer.FileSystem.WriteAllText(sSelectedFile, sData, False)
        End If
        If type = "DISTRIBUTED WAVE" Then
            ' In this type, the header, length and last-data lines begin with "$".
            sData = "$" + type + ",Velocity Distributon: Distributed Waves:" + sSelectedFile + ", Date=," +
                   Now.ToString + "(c)Rallemex Supersonic Labs.,Co.,Ltd. " + vbCrLf
            sData = sData + "$Data Length =," + Format(iDistributionWidth, "0") + ",Data Width =,"
            sData = sData + Format(iNoOfGraph, "0") + vbCrLf
            sData = sData + "No.="
            For i = 0 To iNoOfGraph - 1
                sData = sData + "," + Format(i, "0")
            Next i
            sData = sData + vbCrLf
            ' Each row holds WaveData(graph, point) for every graph, over iDistributionWidth
            ' points.
            For i = 0 To iDistributionWidth - 1
                sData = sData + Format(i, "0")
                For j = 0 To iNoOfGraph - 1
                    sData = sData + "," + Format(WaveData(j, i), "0.00000")
                Next j
                sData = sData + vbCrLf
            Next i
            sData = sData + "$Last Data =,"
            My.Computer.FileSystem.WriteAllText(sSelectedFile, sData, False)

        End If
        ' SETTING and STATUS share every line up to the numbered fillers after the radio buttons.
        ' STATUS then adds the form geometry and the colours.
        If type = "SETTING" Or type = "STATUS" Then
            sData = type + ",Velocity Distributon:" + sSelectedFile + ", Date=," +
                Now.ToString + "(c)Rallemex Supersonic Labs.,Co.,Ltd. " + vbCrLf
            sData = sData + "SETTINGs=,Bellow" + vbCrLf
            ' Each line has the form "label=,value", written in a fixed order: TextBox1 through
            ' TextBox24, then the image name, then the check boxes, then the radio buttons.
            sData = sData + "元波形波数=," + TextBox1.Text + vbCrLf
            sData = sData + "全表示幅(波数)=," + TextBox2.Text + vbCrLf
            sData = sData + "粒界寸法、計算ﾋﾟｯﾁ(波数‰)=," + TextBox3.Text + vbCrLf
            sData = sData + "分散片幅‰=," + TextBox4.Text + vbCrLf
            sData = sData + "間隔幅=," + TextBox5.Text + vbCrLf
            sData = sData + "歪度=," + TextBox6.Text + vbCrLf
            sData = sData + "伝搬波数=," + TextBox7.Text + vbCrLf
            sData = sData + "伝搬回数=," + TextBox8.Text + vbCrLf
            sData = sData + "半減期=," + TextBox9.Text + vbCrLf
            sData = sData + "分散関数高さ方向表示倍率=," + TextBox10.Text + vbCrLf
            sData = sData + "第二媒質偏り=," + TextBox11.Text + vbCrLf
            sData = sData + "第二媒質分散全幅=," + TextBox12.Text + vbCrLf
            sData = sData + "第二媒質の第一媒質に対する音圧比=," + TextBox13.Text + vbCrLf
            sData = sData + "元分散以外拡大率=," + TextBox14.Text + vbCrLf
            sData = sData + "前面損失=," + TextBox15.Text + vbCrLf
            sData = sData + "バッキング損失=," + TextBox16.Text + vbCrLf
            sData = sData + "一次遅れ模擬の時定数=," + TextBox17.Text + vbCrLf
            sData = sData + "充電時定数λ*=," + TextBox18.Text + vbCrLf
            sData = sData + "SQR幅*λ=," + TextBox19.Text + vbCrLf
            sData = sData + "保護膜*λ=," + TextBox20.Text + vbCrLf
            sData = sData + "保護膜影響=," + TextBox21.Text + vbCrLf
            sData = sData + "駆動素子立上=," + TextBox22.Text + vbCrLf
            sData = sData + "色のアルファ値=," + TextBox23.Text + vbCrLf
            sData = sData + "フォームの透明度=," + TextBox24.Text + vbCrLf
            ' The filler numbers continue the count of entries: the 24 text entries are followed
            ' by 25–58. Str puts a space before positive numbers, so the lines read " 25: , ".
            For i = 25 To 58
                sData = sData + Str(i) + ": , " + vbCrLf
            Next i
            ' The image name and the 18 check-box lines after it take numbers 59–77, which is why
            ' the next filler starts at 78.
            sData = sData + "画像保存ファイル名=," + ImageFileName + vbCrLf
            sData = sData + "各分散関数表示=,"
            ' Each check box is written as ON or OFF after its label.
            If CheckBox1.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "目盛サイズ=,"
            If CheckBox2.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "元音圧波形表示=,"
            If CheckBox3.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "伝播位置分散関数表示=,"
            If CheckBox4.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "ラベル表示=,"
            If CheckBox5.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "元波形表示=,"
            If CheckBox6.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "分布波形自動調整=,"
            If CheckBox7.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "第二媒質有=,"
            If CheckBox8.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "元分散以外拡大=,"
            If CheckBox9.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "元分散関数表示=,"
            If CheckBox10.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "一次遅れフィルターの模擬=,"
            If CheckBox11.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "損失の補正=,"
            If CheckBox16.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "伝搬位置に各波形表示=,"
            If CheckBox17.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "音圧の積算状況表示=,"
            If CheckBox18.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "各波長毎の分散表示=,"
            If CheckBox19.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "各分散の積算状況表示=,"
            If CheckBox20.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "％/粒界=,"
            If CheckBox21.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "高域カット=,"
            If CheckBox22.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            ' These fillers continue the numbering after entry 77.
            For i = 78 To 79
                sData = sData + Str(i) + ": , " + vbCrLf
            Next i
            ' The 11 radio-button lines take numbers 80–90, and the filler after them continues at
            ' 91.
            sData = sData + "二項(ポアソン)分布=,"
            If RadioButton1.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "均一分布=,"
            If RadioButton2.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "矩形=,"
            If RadioButton3.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "Sin=,"
            If RadioButton4.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "Exp.Sin=,"
            If RadioButton5.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "GaussianSin=,"
            If RadioButton6.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "外部元分散ファイル=,"
            If RadioButton7.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "UT模擬Exp.Sin=,"
            If RadioButton8.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "UT Spike模擬=,"
            If RadioButton9.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "UT SQR模擬=,"
            If RadioButton10.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            sData = sData + "外部元波形ファイル=,"
            If RadioButton11.Checked = True Then
                sData = sData + "ON" + vbCrLf
            Else
                sData = sData + "OFF" + vbCrLf
            End If
            For i = 91 To 100
                sData = sData + Str(i) + ": , " + vbCrLf
            Next i
            ' Only STATUS records the form's position, size and colours.
            If type = "STATUS" Then
                sData = sData + "FormLeft," + Format(Me.Left, "0") + vbCrLf
                sData = sData + "FormTop=," + Format(Me.Top, "0") + vbCrLf
                sData = sData + "FormWidth=," + Format(Me.Width, "0") + vbCrLf
                sData = sData + "FormHeight=," + Format(Me.Height, "0") + vbCrLf
                ' Only cases 1 to 14 write a line, so 14 colour lines are written; passes 15 to 25
                ' add nothing.
                For i = 1 To 25
                    Select Case i
                        Case 1
                            sData = sData + "ColorScale=," + ColortoString(ColorScale) + vbCrLf
                        Case 2
                            sData = sData + "ColorLightScale=," + ColortoString(ColorLightScale) + vbCrLf
                        Case 3
                            sData = sData + "ColorDarkScale  =," + ColortoString(ColorDarkScale) + vbCrLf
                        Case 4
                            sData = sData + "ColorOrgWave=," + ColortoString(ColorOrgWave) + vbCrLf
                        Case 5
                            sData = sData + "ColorDistribution=," + ColortoString(ColorDistribution) + vbCrLf
                        Case 6
                            sData = sData + "ColorWaveDistributed=," + ColortoString(ColorWaveDistributed) + vbCrLf
                        Case 7
                            sData = sData + "ColorOrgDistribution=," + ColortoString(ColorOrgDistribution) + vbCrLf
                        Case 8
                            sData = sData + "Color1stTimeLag=," + ColortoString(Color1stTimeLag) + vbCrLf
                        Case 9
                            sData = sData + "ColorOrgWave1=," + ColortoString(ColorOrgWave1) + vbCrLf
                        Case 10
                            sData = sData + "ColorOrgWave2=," + ColortoString(ColorOrgWave2) + vbCrLf
                        Case 11
                            sData = sData + "ColorOrgWave3=," + ColortoString(ColorOrgWave3) + vbCrLf
                        Case 12
                            sData = sData + "ColorOrgWave4=," + ColortoString(ColorOrgWave4) + vbCrLf
                        Case 13
                            sData = sData + "ColorWaveDistributed2=," + ColortoString(ColorWaveDistributed2) + vbCrLf
                        Case 14
                            sData = sData + "ColorDistribution2=," + ColortoString(ColorDistribution2) + vbCrLf
                    End Select
                Next i
                For i = 110 To 130
                    sData = sData + Str(i) + ": , " + vbCrLf
                Next i
            End If
            ' This single write replaces the file with the whole SETTING or STATUS text.
            My.Computer.FileSystem.WriteAllText(sSelectedFile, sData, False)
        End If
        ' The closing LastData line is appended (True) to whichever file name was reached here.
        My.Computer.FileSystem.WriteAllText(sSelectedFile, "LastData,(c)Rallemex Supersonic Labs.,Co.,Ltd.  2023/10/5", True)
        Me.Cursor = Cursors.Default
        ' bStartUp is cleared on both the normal path and the error path, which re-enables the
        ' handlers in this file.
        bStartUp = False
        Exit Sub
errDMB:
        ' A non-zero Err.Number counts as true in VB. The message shows the error's number, source
        ' and description.
        If Err.Number Then
            sData = "Error # " & Str(Err.Number) & " was generated by " _
                & Err.Source & vbCrLf & Err.Description
            MsgBox(sData, MsgBoxStyle.Information, "Error")
        End If
        Me.Cursor = Cursors.Default
        bStartUp = False

    End Sub

    ''' <summary>
    ''' Applies the alpha of TextBox23 (各波形のアルファ値%) to the colours the waves and distributions
    ''' are drawn with, and shows each colour on the control whose tooltip names it.
    ''' </summary>
    Private Sub SetColors()
        ' TextBox23 is read as a percentage. For example, "50" gives 50*255/100 = 127.5, which
        ' CInt rounds to 128; text that Val cannot read gives 0.
        Dim iAlpha As Integer = CInt(Val(TextBox23.Text) * 255 / 100)
        ' FromArgb(alpha, colour) keeps the red, green and blue values and replaces only the
        ' alpha. Repeated calls therefore never compound the transparency.
        ColorOrgWave = Color.FromArgb(iAlpha, ColorOrgWave)
        ColorOrgWave1 = Color.FromArgb(iAlpha, ColorOrgWave1)
        ColorOrgWave2 = Color.FromArgb(iAlpha, ColorOrgWave2)
        ColorOrgWave3 = Color.FromArgb(iAlpha, ColorOrgWave3)
        ColorOrgWave4 = Color.FromArgb(iAlpha, ColorOrgWave4)
        ColorWaveDistributed = Color.FromArgb(iAlpha, ColorWaveDistributed)
        ColorWaveDistributed2 = Color.FromArgb(iAlpha, ColorWaveDistributed2)
        Color1stTimeLag = Color.FromArgb(iAlpha, Color1stTimeLag)
        ColorOrgDistribution = Color.FromArgb(iAlpha, ColorOrgDistribution)
        ColorDistribution = Color.FromArgb(iAlpha, ColorDistribution)
        ColorDistribution2 = Color.FromArgb(iAlpha, ColorDistribution2)

        ' Each label and memory check box is drawn in the colour it stands for, so the user can
        ' see the current choice.
        Label24.ForeColor = ColorOrgWave
        Label16.ForeColor = ColorWaveDistributed
        Label23.ForeColor = ColorWaveDistributed2
        Label25.ForeColor = ColorOrgDistribution
        Label26.ForeColor = ColorDistribution
        Label27.ForeColor = ColorDistribution2
        Label17.ForeColor = Color1stTimeLag
        CheckBox12.ForeColor = ColorOrgWave1
        CheckBox13.ForeColor = ColorOrgWave2
        CheckBox14.ForeColor = ColorOrgWave3
        CheckBox15.ForeColor = ColorOrgWave4
    End Sub

    ''' <summary>
    ''' ColorDialog1 opened at the colour c: OK takes the chosen colour, Cancel keeps c.
    ''' </summary>
    Private Sub setColor(ByRef c As Color)
        ' Because c is ByRef, passing a colour field makes an OK in the dialog write straight into
        ' that field.
        ColorDialog1.Color = c
        If ColorDialog1.ShowDialog() = DialogResult.OK Then c = ColorDialog1.Color
    End Sub

    '表示：グラフの文字色
    Private Sub setColorChar()
        ' ColorChar is not among the colours SetColors changes, so the text colour keeps whatever
        ' alpha the dialog returns.
        setColor(ColorChar)
        SetColors()
        DrawAll()
    End Sub

    '音圧波形の色
    Private Sub setColorwave()
        ' Three dialogs open in turn, one for the original wave and one for each distributed wave.
        setColor(ColorOrgWave)
        setColor(ColorWaveDistributed)
        setColor(ColorWaveDistributed2)
        SetColors()
        DrawAll()
    End Sub

    '分散の色
    Private Sub setColorDistribution()
        ' Four dialogs open in turn; the last one sets the first-order lag colour.
        setColor(ColorOrgDistribution)
        setColor(ColorDistribution)
        setColor(ColorDistribution2)
        setColor(Color1stTimeLag)
        SetColors()
        DrawAll()
    End Sub

    '波形の種類で使う入力だけを有効にする
    Private Sub WaveRadiobuttonCheckBoxEnableControl()
        ' TextBox9 is used only by the exponential, Gaussian and UT wave types (radio buttons 5,
        ' 6, 8, 9 and 10). The loss boxes are used only by the three UT types.
        TextBox9.Enabled = RadioButton5.Checked Or RadioButton6.Checked Or RadioButton8.Checked Or RadioButton9.Checked Or RadioButton10.Checked
        TextBox15.Enabled = RadioButton8.Checked Or RadioButton9.Checked Or RadioButton10.Checked
        TextBox16.Enabled = TextBox15.Enabled
        CheckBox16.Enabled = RadioButton9.Checked Or RadioButton10.Checked
        TextBox19.Enabled = RadioButton10.Checked
        ' With an external wave file (RadioButton11) selected, the wave count in TextBox1 is not
        ' entered.
        TextBox1.Enabled = Not RadioButton11.Checked
    End Sub

    '分散の種類で使う入力だけを有効にする
    Private Sub DistRadiobuttonCheckBoxEnableControl()
        ' The skew input and the second-medium switch apply only to the binomial and uniform
        ' distributions.
        TextBox6.Enabled = RadioButton1.Checked Or RadioButton2.Checked
        CheckBox8.Enabled = TextBox6.Enabled
        ' The second-medium inputs need both a binomial or uniform distribution and CheckBox8 to
        ' be checked.
        TextBox5.Enabled = TextBox6.Enabled And CheckBox8.Checked
        TextBox11.Enabled = TextBox5.Enabled
        TextBox12.Enabled = TextBox5.Enabled
        TextBox13.Enabled = TextBox5.Enabled
    End Sub

    Private Sub CheckBox9EnableControl()
        ' TextBox14 (the enlargement factor) can be edited only while CheckBox9 turns the
        ' enlargement on.
        TextBox14.Enabled = CheckBox9.Checked
    End Sub
End Class
