' Main window of a wave-display program. On load it asks whether a second running copy should go
' on, offers to restore the state saved in Last.ini, lays out the group boxes and the large
' picture box, and only then clears bStartUp so the input handlers start reacting. On close it
' writes the state twice: to Last.ini and to a copy named from the closing time. Each numeric text
' box follows one pattern: TextChanged clamps the typed value into a range and redraws through
' DrawAll, while MouseWheel and KeyUp rewrite the text through shared step helpers, which raises
' TextChanged again. TextBox3 also sets the bounds of TextBox4 and TextBox12 through
' CheckTextBox4_12, and TextBox24 sets the window opacity instead of redrawing.
Imports System.Runtime.InteropServices  'DLLインポートに必要
Imports System.Text 'StringBuilder用

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts False, matching Timer1, which Form1_Load switches off.
    ''' </summary>
    Dim fTimer1 As Boolean = False    'チェックポイント用　Trueはタイマー稼働用、Falseはタイマーoff
    ''' <summary>
    ''' The six SclSize values step down by 2, from 12 to 2.
    ''' </summary>
    Dim SclSizeLL As Integer = 12
    Dim SclSizeL As Integer = 10
    Dim SclSizeM As Integer = 8
    Dim SclSizeS As Integer = 6
    Dim SclSizeSS As Integer = 4
    Dim SclSizeSSS As Integer = 2

    ''' <summary>
    ''' All five pixel layout fields start at 10.
    ''' </summary>
    Dim pixelYDispHeight As Single = 10     '波形表示の縦振幅
    Dim pixelOneLambda As Single = 10  '波長一波長分の長さ
    Dim pixelYDispHeightWith1 As Single = 10    '波形表示役1/2縦さ
    Dim pixelYspace As Single = 10  '縦軸エリア
    Dim pixelXspace As Single = 10   '横軸スペース

    ''' <summary>
    ''' True from construction until near the end of Form1_Load. While it is set, Form1_Resize and
    ''' every TextChanged, MouseWheel and KeyUp handler here return at once. Values written during
    ''' load, including any restored from Last.ini, are therefore neither clamped nor drawn by those
    ''' handlers.
    ''' </summary>
    Dim bStartUp As Boolean = True  '画面初期化中を示す:初期化中、formサイズ変更に伴って変化するイベントには対応しない

    'PPC  実験に使用している縦軸
    Dim bDistrXaxisDspModeLambda As Boolean = True  '分散状態表示の縦軸デフォルトは角度、ラジアン表示

    ''' <summary>
    ''' Used as the upper bound of the wave arrays below, which in Visual Basic gives 5013 elements,
    ''' indexes 0 to 5012. Field initializers run once per form, so changing this value later does
    ''' not resize any array already declared with it.
    ''' </summary>
    Dim iWaveTotalData As Integer = 5012   '波形データの合計長さ
    ''' <summary>
    ''' Starts equal to iWaveTotalData, but ExtOrgWaveData is sized from iWaveTotalData, not from
    ''' this field.
    ''' </summary>
    Dim iExtWaveTotalData As Integer = 5012   '拡張波形データの合計長さ iWaveTotalDataとの関係は？
    Dim iOldWaveTotalData As Integer = 0  '波形データの旧データ
    ''' <summary>
    ''' Upper bound of the first dimension of WaveData, WaveData1stTimeLag and DistForm, so each of
    ''' them holds 7 rows, 0 to 6.
    ''' </summary>
    Dim iNoOfGraph As Integer = 6  '波形グラフの数　補正データ追加で5->6

    'ほとんど固定(1波長分データ長) 偏移された全データのうち一時期に表示するデータの長さ
    'データ長は偏移位置の端数を追加したもの
    '変化するのはiDistributionWidth(左のコンボボックスから入力する値)のため、それに連動
    Dim iDataNoInOneWave As Integer = 500   '1波長分のデータ数

    '再初期化用配列
    Dim OrgWaveData(iWaveTotalData) As Single '演算の結果ではない　オリジナルデータ原波形データ
    Dim ExtOrgWaveData(iWaveTotalData) As Single '拡張オリジナルデータ 全体　オリジナル+偏移分
    Dim OrgWaveData1(iWaveTotalData) As Single '偏移した複数データ(グラフ表示する最後の出力されるゾーン　#1に入れる)
    Dim OrgWaveData2(iWaveTotalData) As Single '偏移した複数データ(同上　2)
    Dim OrgWaveData3(iWaveTotalData) As Single '偏移した複数データ(同上　3)
    Dim OrgWaveData4(iWaveTotalData) As Single '偏移した複数データ(同上　4)   必要性への疑問符

    ''' <summary>
    ''' With iNoOfGraph 6 and iWaveTotalData 5012 this is 7 by 5013 Singles, 35,091 values,
    ''' allocated once when the form is built.
    ''' </summary>
    Dim WaveData(iNoOfGraph, iWaveTotalData) As Single   '波形データ各点
    Dim WaveData1stTimeLagIn(iWaveTotalData) As Single '1ステップ前の入力値保存（計算用時間遅れで減衰特性実現、物理には好都合　因果律）
    Dim WaveData1stTimeLagOut(iWaveTotalData) As Single '1ステップ前の出力値保存（ 　　同上　　　　　　　　　　　　　　　　　 同上 ）
    ''' <summary>
    ''' Same 7 by 5013 shape as WaveData, so a graph index and point index valid in one are valid in
    ''' the other.
    ''' </summary>
    Dim WaveData1stTimeLag(iNoOfGraph, iWaveTotalData) As Single  '波形データ各点（時間遅れ+1 外部なし）

    '計算実行済みフラグの設定
    Dim flgAjusted As Boolean = False  '101から引く値（ピッチ数）が零の場合の瞬時変化を避ける

    Dim iDistributionWidth As Integer = 1000  '偏移の幅　*0.1は0.01関連
    Dim iExtDistributionWidth As Integer = 1000
    Dim iLastDistributionWidth As Integer = 1000
    ''' <summary>
    ''' Field initializers run in declaration order, so iDistributionWidth is already 1000 here and
    ''' this gives 1000 + 100 = 1100. It is computed once; a later change to iDistributionWidth
    ''' leaves it at 1100 unless other code recomputes it.
    ''' </summary>
    Dim iDistributionTotalLength As Integer = iDistributionWidth + 100    '偏移の全体幅　（左右スペース込み）

    ''' <summary>
    ''' Sized 7 by 1001 from the initial iDistributionWidth; it keeps that size if the width field
    ''' changes later.
    ''' </summary>
    Dim DistForm(iNoOfGraph, iDistributionWidth) As Single   '波形グラフ各点

    ''' <summary>
    ''' Both distribution arrays hold 1001 elements, indexes 0 to 1000, fixed at construction like
    ''' DistForm.
    ''' </summary>
    Dim OrgDistForm(iDistributionWidth) As Single '演算の結果ではない　原偏移データ
    Dim ExtOrgDistForm(iDistributionWidth) As Single '演算の結果ではない　拡張原偏移データ　原偏移データ全体　左右余剰分を含む

    ''' <summary>
    ''' ColorOrgWave and ColorOrgWave2 both start Blue, and the three distribution colors all start
    ''' Red.
    ''' </summary>
    Dim ColorChar As Color = Color.Black
    Dim ColorScale As Color = Color.Gray
    Dim ColorLightScale As Color = Color.LightGray
    Dim ColorDarkScale As Color = Color.Black
    Dim ColorOrgWave As Color = Color.Blue
    Dim ColorOrgWave1 As Color = Color.Red
    Dim ColorOrgWave2 As Color = Color.Blue
    Dim ColorOrgWave3 As Color = Color.Green
    Dim ColorOrgWave4 As Color = Color.Violet
    Dim ColorDistribution As Color = Color.Red
    Dim ColorOrgDistribution As Color = Color.Red
    Dim ColorDistribution2 As Color = Color.Red
    Dim ColorWaveDistributed As Color = Color.Blue
    Dim ColorWaveDistributed2 As Color = Color.Blue
    Dim Color1stTimeLag As Color = Color.Green

    Public ImageFileName As String = ""

    ''' <summary>
    ''' In Visual Basic the field initializers above run before InitializeComponent, so every array
    ''' exists before any designer control can raise an event.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters: the duplicate check and optional restore run while bStartUp is still True.
    ''' Layout, colors and control enabling follow, and only then is bStartUp cleared so that later
    ''' edits go through the handlers.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'このプログラムの二重起動の禁止
        Dim MeName As String = Process.GetCurrentProcess.ProcessName  'プロセス名を取得する
        ' The returned list includes this process, so a count above 1 means another process with
        ' the same name is already running.
        Dim ps() As Process = Process.GetProcessesByName(MeName)
        Dim iAns As MsgBoxResult
        If ps.Length > 1 Then
            'すでに起動している
            iAns = MsgBox("既に起動しています。" + vbCr + "このまま続けますか？Yes" + vbCr + "中止しますか？Cancel", MsgBoxStyle.OkCancel, "選択")
            ' Cancel ends the program at once through End, which does not raise FormClosing, so
            ' this copy writes no Last.ini. OK carries on, and both copies then run side by side.
            If iAns = vbCancel Then
                End
            End If
        End If

        Dim sLastIni As String
        ' Dir gives back a name only when Last.ini exists in the current directory, so the restore
        ' prompt appears only then. The path follows Environment.CurrentDirectory, which depends
        ' on how the program was started rather than on where the executable lies.
        sLastIni = Dir(Environment.CurrentDirectory + "\Last.ini", FileAttribute.Normal)
        If sLastIni <> "" Then
            Beep()
            Dim fAns As Integer
            fAns = MsgBox("前回終了時点の状態を復元""復帰""しますか？", MsgBoxStyle.YesNo, "前回/工場出荷選択")
            ' Answering No keeps the designer values. Last.ini is still overwritten when this form
            ' closes.
            If fAns = vbYes Then
                DataOpen("STATUS", Environment.CurrentDirectory + "\Last.ini")
            End If
        End If

        Me.Text = MeText
        '画面のリサイズ
        FormSizePosAdjust()

        'カラーの再設定
        SetColors()


        RadioButton7.Enabled = False
        RadioButton11.Enabled = False

        '波形発生のアクティベート設定
        WaveRadiobuttonCheckBoxEnableControl()
        DistRadiobuttonCheckBoxEnableControl()     '分散状態

        Timer1.Enabled = False   'メインのタイマー使用
        CheckBox9EnableControl()
        ' CheckBox19 is enabled only when CheckBox1 is checked, and CheckBox18 only when CheckBox3
        ' is. This is applied once here, after any restore has set the check states.
        If CheckBox1.Checked = True Then
            CheckBox19.Enabled = True
        Else
            CheckBox19.Enabled = False

        End If

        If CheckBox3.Checked = True Then
            CheckBox18.Enabled = True
        Else
            CheckBox18.Enabled = False
        End If

        PictureBox1.AllowDrop = True
        ' Cleared only after layout, colors and enabling are done. From here on, Resize calls
        ' FormSizePosAdjust and every input handler clamps and redraws.
        bStartUp = False
        ' Applies opacity without the 20 to 100 clamp that TextBox24_TextChanged enforces. A
        ' stored 75 gives 0.75.
        Me.Opacity = Val(TextBox24.Text) / 100.0

        Me.Refresh()
    End Sub



    '終了ファイル名
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        '状態保存ファイル"STATUS"について
        '終り時の時刻のもの
        Dim u_dir As String

        ' Written on every close, replacing the file that Form1_Load offers to restore next time.
        DataSave("STATUS", Environment.CurrentDirectory + "\Last.ini")

        '終了の時刻 u_dir
        u_dir = Now.Month.ToString + "_" + Now.Day.ToString + "_" + Now.Hour.ToString + "_" + Now.Minute.ToString + "_" + Now.Second.ToString

        ' The copy is named from month, day, hour, minute and second joined by underscores, with
        ' no zero padding and no year.
        DataSave("STATUS", Environment.CurrentDirectory + "\Last_" + u_dir + ".ini")

    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Skipped during Form1_Load, which calls FormSizePosAdjust itself once the controls are
        ' set up.
        If bStartUp = True Then Exit Sub
        'リサイズ
        FormSizePosAdjust()
    End Sub
    Public Sub FormSizePosAdjust()
        ' Minimized and maximized states change nothing; layout is recomputed only in the Normal
        ' state.
        If Me.WindowState <> FormWindowState.Normal Then
            '何もしない
        Else
            ' Enforces a 480 by 500 minimum. Setting Width or Height raises Resize again, which
            ' re-enters this method with the corrected size before this call goes on.
            If Me.Width < 480 Then
                Me.Width = 480
            End If
            If Me.Height < 500 Then
                Me.Height = 500
            End If

            GroupBox1.Left = 2
            GroupBox1.Top = 2
            ' The boxes run left to right as 1, 3, 2, 4, with 2-pixel gaps. Boxes 1, 2 and 4 copy
            ' GroupBox3's height, so GroupBox3 alone decides how tall the top row is.
            GroupBox3.Left = GroupBox1.Left + GroupBox1.Width + 2
            GroupBox3.Top = 2
            GroupBox1.Height = GroupBox3.Height
            '２番目のグループボックス
            GroupBox2.Left = GroupBox3.Left + GroupBox3.Width + 2
            GroupBox2.Top = 2
            GroupBox2.Height = GroupBox3.Height
            '３番目のぐヘープボックス
            GroupBox4.Left = GroupBox2.Left + GroupBox2.Width + 2
            GroupBox4.Top = 2
            GroupBox4.Height = GroupBox3.Height

            '大きなピクチャーボックス
            PictureBox1.Top = GroupBox1.Top + GroupBox1.Height + 4
            ' Fills the height left below the top row, less 52 pixels in all. With a 700-pixel
            ' form and 200-pixel group boxes, the picture is 700 - 200 - 52 = 448 pixels tall.
            PictureBox1.Height = Me.Height - GroupBox1.Height - 28.0F - 8.0F - 16.0F

            PictureBox1.Left = 2
            ' The width is the form width less 20, so an 800-pixel form gives 780.
            PictureBox1.Width = Me.Width - 16.0F - 4.0F

            ' Parks TextBox59 off screen at (-1000, -1000) on every layout pass.
            TextBox59.Left = -1000
            TextBox59.Top = -1000
            Me.Refresh()
            ' Redraws after each layout pass because PictureBox1's size has just been set.
            DrawAll()
        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        If (bStartUp = True) Then Exit Sub    '初期化中

        ' Val reads only a leading number and gives 0 for text without one. Empty or non-numeric
        ' input is therefore replaced with the 0.5 floor. There is no ceiling here.
        If (Val(TextBox1.Text) < 0.5) Then
            ' Assigning Text inside TextChanged raises TextChanged again. The nested call sees an
            ' in-range value and draws, and this call then draws once more.
            TextBox1.Text = "0.5"               '　位相差の初期値
        End If

        DrawAll()
    End Sub

    Private Sub TextBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseWheel
        If (bStartUp = True) Then Exit Sub    '初期化中

        ' The rewritten text raises TextChanged, which clamps and draws, so this handler needs no
        ' DrawAll of its own.
        TextBox1.Text = MouseWheelChangeTextData(TextBox1.Text, e.Delta, 0.5, 100)

    End Sub
    Private Sub TextBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyUp
        If (bStartUp = True) Then Exit Sub    '初期化中

        ' Runs on every key release, not only arrow keys; which keys change the value is up to
        ' KeyUpDownChangeTextData.
        TextBox1.Text = KeyUpDownChangeTextData(TextBox1.Text, e.KeyValue, 0.5, 100, 0.1, 1)

    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        If (bStartUp = True) Then Exit Sub    '初期化中

        ' Floor only, like TextBox1: a typed 5000 stays, while the wheel and keys are called with
        ' 1000 as their upper bound.
        If (Val(TextBox2.Text) < 0.2) Then
            TextBox2.Text = "0.2"               '最多周波数　のデフォルト
        End If
        DrawAll()

    End Sub
    Private Sub TextBox2_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox2.MouseWheel
        If (bStartUp = True) Then Exit Sub    '初期化中

        TextBox2.Text = MouseWheelChangeTextData(TextBox2.Text, e.Delta, 0.2, 1000)

    End Sub
    Private Sub TextBox2_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox2.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox2.Text = KeyUpDownChangeTextData(TextBox2.Text, e.KeyValue, 0.2, 1000, 1, 10)

    End Sub

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Clamped to 1 to 1000 before CheckTextBox4_12 runs, because TextBox4 and TextBox12 take
        ' their bounds from this value. Changing TextBox3 can rewrite both of them, and each
        ' rewrite raises its own TextChanged and DrawAll.
        If (Val(TextBox3.Text) < 1) Then
            TextBox3.Text = "1"
        End If
        If (Val(TextBox3.Text) > 1000) Then
            TextBox3.Text = "1000"
        End If
        CheckTextBox4_12()

        DrawAll()
    End Sub
    Private Sub TextBox3_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox3.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox3.Text = MouseWheelChangeTextData(TextBox3.Text, e.Delta, 1, 1000, 1)

    End Sub
    Private Sub TextBox3_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox3.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox3.Text = KeyUpDownChangeTextData(TextBox3.Text, e.KeyValue, 1, 1000, 1, 10)

    End Sub
    ''' <summary>
    ''' When CheckBox21 is checked, TextBox4 and TextBox12 are bounded by CInt(0.1 * TextBox3), at
    ''' least 1, and that times 10000. For example, TextBox3 = 1000 gives 100 to 1,000,000, and
    ''' TextBox3 = 15 gives 2 to 20,000. CInt rounds half to even, so TextBox3 from 1 to 14 gives
    ''' 1 to 10,000.
    ''' </summary>
    Private Sub CheckTextBox4_12()
        Dim iValTmp As Integer '1000波以下
        Dim iValTmp10000 As Integer
        ' TextBox3 is read afresh because this routine is also called from the TextBox4 and
        ' TextBox12 handlers. Math.Max lifts CInt's 0 to 1 when TextBox3 is 5 or less; 5 gives
        ' 0.5, which rounds to the even 0.
        iValTmp = Math.Max(1, CInt(0.1 * Val(TextBox3.Text)))   '対応する値を格納
        ' For TextBox3 within 1 to 1000, iValTmp is at most 100, so this product stays at or below
        ' 1,000,000, well inside Integer range.
        iValTmp10000 = iValTmp * 10000      '1万波以下の値を格納 10,000波を越えた時のデータ長はMem上の制約?から、制限　　波長1000波X10偏移分から1万偏移目のデータ長は？ ＞　10万
        ' Writing TextBox4.Text below raises TextBox4_TextChanged, which calls this routine again
        ' and then DrawAll. The nested pass finds the value in range and changes nothing.
        If (CheckBox21.Checked = True) Then

            If (Val(TextBox4.Text) < iValTmp) Then
                TextBox4.Text = Format(iValTmp, "0")
            End If
            If (Val(TextBox4.Text) > iValTmp10000) Then
                TextBox4.Text = Format(iValTmp10000, "0")
            End If
        Else


            ' Without CheckBox21 the range is fixed at 2 to 10000, whatever TextBox3 holds.
            If (Val(TextBox4.Text) < 2) Then
                TextBox4.Text = "2"
            End If
            If (Val(TextBox4.Text) > 10000) Then
                TextBox4.Text = "10000"
            End If

        End If

        ' TextBox12 gets exactly the same bounds as TextBox4.
        If (CheckBox21.Checked = True) Then

            If (Val(TextBox12.Text) < iValTmp) Then
                TextBox12.Text = Format(iValTmp, "0")
            End If
            If (Val(TextBox12.Text) > iValTmp10000) Then
                TextBox12.Text = Format(iValTmp10000, "0")
            End If
        Else


            If (Val(TextBox12.Text) < 2) Then
                TextBox12.Text = "2"
            End If
            If (Val(TextBox12.Text) > 10000) Then
                TextBox12.Text = "10000"
            End If

        End If
    End Sub
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        CheckTextBox4_12()

        DrawAll()

    End Sub
    Private Sub TextBox4_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox4.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中
        Dim iValTmp As Integer '1000波以下
        Dim iValTmp10000 As Integer
        iValTmp = Math.Max(1, CInt(0.1 * Val(TextBox3.Text)))   '対応する値を格納
        iValTmp10000 = iValTmp * 10000      '1万波以下の値を格納 10,000波を越えた時のデータ長はMem上の制約?から、制限　　波長1000波X10偏移分から1万偏移目のデータ長は？ ＞　10万

        ' With CheckBox21 checked, the wheel bounds match CheckTextBox4_12. Unchecked, 1 is passed
        ' as the lower bound, and TextChanged then lifts a resulting 1 to 2.
        If (CheckBox21.Checked = True) Then
            TextBox4.Text = MouseWheelChangeTextData(TextBox4.Text, e.Delta, iValTmp, iValTmp10000, 1)
        Else
            TextBox4.Text = MouseWheelChangeTextData(TextBox4.Text, e.Delta, 1, 10000, 1)
        End If
    End Sub
    Private Sub TextBox4_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox4.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中
        Dim iValTmp As Integer '1000波以下
        Dim iValTmp10000 As Integer
        iValTmp = Math.Max(1, CInt(0.1 * Val(TextBox3.Text)))   '対応する値を格納
        iValTmp10000 = iValTmp * 10000      '1万波以下の値を格納 10,000波を越えた時のデータ長はMem上の制約?から、制限　　波長1000波X10偏移分から1万偏移目のデータ長は？ ＞　10万

        ' Same bound choice as the wheel handler above, so a key-stepped 1 in the unchecked case
        ' is raised to 2 by TextChanged.
        If (CheckBox21.Checked = True) Then
            TextBox4.Text = KeyUpDownChangeTextData(TextBox4.Text, e.KeyValue, iValTmp, iValTmp10000, 1, 10)
        Else
            TextBox4.Text = KeyUpDownChangeTextData(TextBox4.Text, e.KeyValue, 1, 10000, 1, 10)
        End If
    End Sub

    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged

        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 1 to 10000, the same range the wheel and keys use.
        If (Val(TextBox5.Text) < 1) Then
            TextBox5.Text = "1"
        End If
        If (Val(TextBox5.Text) > 10000) Then
            TextBox5.Text = "10000"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox5_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox5.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox5.Text = MouseWheelChangeTextData(TextBox5.Text, e.Delta, 1, 10000, 1)

    End Sub
    Private Sub TextBox5_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox5.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox5.Text = KeyUpDownChangeTextData(TextBox5.Text, e.KeyValue, 1, 10000, 1, 10)

    End Sub

    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0 to 1. A typed 1.5 becomes 1, and text with no leading number becomes 0.
        If (Val(TextBox6.Text) < 0) Then
            TextBox6.Text = "0"
        End If
        If (Val(TextBox6.Text) > 1) Then
            TextBox6.Text = "1"
        End If

        DrawAll()

    End Sub
    Private Sub TextBox6_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox6.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox6.Text = MouseWheelChangeTextData(TextBox6.Text, e.Delta, 0, 1, 0.01)

    End Sub
    Private Sub TextBox6_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox6.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox6.Text = KeyUpDownChangeTextData(TextBox6.Text, e.KeyValue, 0, 1, 0.01, 0.1)

    End Sub
    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Floor of 1 only. A typed 50000 stays, although the wheel and keys use 10000 as their
        ' upper bound.
        If (Val(TextBox7.Text) < 1) Then
            TextBox7.Text = "1"
        End If
        DrawAll()

    End Sub
    Private Sub TextBox7_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox7.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox7.Text = MouseWheelChangeTextData(TextBox7.Text, e.Delta, 1, 10000, 1)

    End Sub
    Private Sub TextBox7_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox7.Text = KeyUpDownChangeTextData(TextBox7.Text, e.KeyValue, 1, 10000, 1, 10)

    End Sub

    Private Sub TextBox8_TextChanged(sender As Object, e As EventArgs) Handles TextBox8.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox8.Text) < 1) Then
            TextBox8.Text = "1"
        End If
        ' Capped at 20, the narrowest integer range among these boxes.
        If (Val(TextBox8.Text) > 20) Then
            TextBox8.Text = "20"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox8_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox8.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox8.Text = MouseWheelChangeTextData(TextBox8.Text, e.Delta, 1, 20, 1)

    End Sub
    Private Sub TextBox8_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox8.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox8.Text = KeyUpDownChangeTextData(TextBox8.Text, e.KeyValue, 1, 20, 1, 5)

    End Sub

    Private Sub TextBox9_TextChanged(sender As Object, e As EventArgs) Handles TextBox9.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0.1 to 1000; a typed 0 becomes 0.1.
        If (Val(TextBox9.Text) < 0.1) Then
            TextBox9.Text = "0.1"
        End If
        If (Val(TextBox9.Text) > 1000) Then
            TextBox9.Text = "1000"
        End If

        DrawAll()

    End Sub
    Private Sub TextBox9_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox9.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox9.Text = MouseWheelChangeTextData(TextBox9.Text, e.Delta, 0.1, 1000, 0.1)

    End Sub
    Private Sub TextBox9_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox9.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox9.Text = KeyUpDownChangeTextData(TextBox9.Text, e.KeyValue, 0.1, 1000, 0.1, 10)

    End Sub
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox10.Text) < 0.1) Then
            TextBox10.Text = "0.1"
        End If
        If (Val(TextBox10.Text) > 1000) Then
            TextBox10.Text = "1000"
        End If
        ' Any value other than exactly 1 is shown in red. Val of "1.0" is 1 and stays black, while
        ' 0.9 or 1.1 turns red.
        If (Val(TextBox10.Text) <> 1) Then
            TextBox10.ForeColor = Color.Red
        Else
            TextBox10.ForeColor = Color.Black

        End If

        ' When flgAjusted is True, this change clears it and skips DrawAll, so one change per
        ' raised flag goes undrawn. The clamp and color above still run.
        If (flgAjusted = True) Then
            flgAjusted = False
        Else
            DrawAll()
        End If
    End Sub
    Private Sub TextBox10_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox10.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox10.Text = MouseWheelChangeTextData(TextBox10.Text, e.Delta, 0.1, 1000, 0.1)

    End Sub
    Private Sub TextBox10_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox10.KeyUp
        If (bStartUp = True) Then Exit Sub  '初期化中

        TextBox10.Text = KeyUpDownChangeTextData(TextBox10.Text, e.KeyValue, 0.1, 1000, 0.1, 1)

    End Sub
    Private Sub TextBox11_TextChanged(sender As Object, e As EventArgs) Handles TextBox11.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Same 0 to 1 range and 0.01 wheel step as TextBox6.
        If (Val(TextBox11.Text) < 0) Then
            TextBox11.Text = "0"
        End If
        If (Val(TextBox11.Text) > 1) Then
            TextBox11.Text = "1"
        End If

        DrawAll()

    End Sub
    Private Sub TextBox11_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox11.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox11.Text = MouseWheelChangeTextData(TextBox11.Text, e.Delta, 0, 1, 0.01)

    End Sub
    Private Sub TextBox11_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox11.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox11.Text = KeyUpDownChangeTextData(TextBox11.Text, e.KeyValue, 0, 1, 0.01, 0.1)

    End Sub

    Private Sub TextBox12_TextChanged(sender As Object, e As EventArgs) Handles TextBox12.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Same shared check as TextBox4, so both boxes always share one range.
        CheckTextBox4_12()

        DrawAll()

    End Sub
    Private Sub TextBox12_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox12.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中
        Dim iValTmp As Integer '1000波以下
        Dim iValTmp10000 As Integer
        iValTmp = Math.Max(1, CInt(0.1 * Val(TextBox3.Text)))   '対応する値を格納
        iValTmp10000 = iValTmp * 10000      '1万波以下の値を格納 10,000波を越えた時のデータ長はMem上の制約?から、制限　　波長1000波X10偏移分から1万偏移目のデータ長は？ ＞　10万

        ' Bounds are chosen exactly as in TextBox4_MouseWheel.
        If (CheckBox21.Checked = True) Then
            TextBox12.Text = MouseWheelChangeTextData(TextBox12.Text, e.Delta, iValTmp, iValTmp10000, 1)
        Else
            TextBox12.Text = MouseWheelChangeTextData(TextBox12.Text, e.Delta, 1, 10000, 1)
        End If
    End Sub
    Private Sub TextBox12_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox12.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中
        Dim iValTmp As Integer '1000波以下
        Dim iValTmp10000 As Integer
        iValTmp = Math.Max(1, CInt(0.1 * Val(TextBox3.Text)))   '対応する値を格納
        iValTmp10000 = iValTmp * 10000      '1万波以下の値を格納 10,000波を越えた時のデータ長はMem上の制約?から、制限　　波長1000波X10偏移分から1万偏移目のデータ長は？ ＞　10万

        If (CheckBox21.Checked = True) Then
            TextBox12.Text = KeyUpDownChangeTextData(TextBox12.Text, e.KeyValue, iValTmp, iValTmp10000, 1, 10)
        Else
            TextBox12.Text = KeyUpDownChangeTextData(TextBox12.Text, e.KeyValue, 1, 10000, 1, 10)
        End If
    End Sub

    Private Sub TextBox13_TextChanged(sender As Object, e As EventArgs) Handles TextBox13.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0.1 to 10.
        If (Val(TextBox13.Text) < 0.1) Then
            TextBox13.Text = "0.1"
        End If
        If (Val(TextBox13.Text) > 10) Then
            TextBox13.Text = "10"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox13_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox13.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox13.Text = MouseWheelChangeTextData(TextBox13.Text, e.Delta, 0.1, 10, 0.1)

    End Sub
    Private Sub TextBox13_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox13.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox13.Text = KeyUpDownChangeTextData(TextBox13.Text, e.KeyValue, 0.1, 10, 0.1, 1)

    End Sub
    Private Sub TextBox14_TextChanged(sender As Object, e As EventArgs) Handles TextBox14.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0.2 to 10; the wheel and keys use the same 0.2 floor.
        If (Val(TextBox14.Text) < 0.2) Then
            TextBox14.Text = "0.2"
        End If
        If (Val(TextBox14.Text) > 10) Then
            TextBox14.Text = "10"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox14_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox14.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox14.Text = MouseWheelChangeTextData(TextBox14.Text, e.Delta, 0.2, 10, 0.1)

    End Sub
    Private Sub TextBox14_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox14.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox14.Text = KeyUpDownChangeTextData(TextBox14.Text, e.KeyValue, 0.2, 10, 0.1, 1)

    End Sub

    Private Sub TextBox15_TextChanged(sender As Object, e As EventArgs) Handles TextBox15.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept strictly inside 0 and 1, from 0.01 to 0.99.
        If (Val(TextBox15.Text) < 0.01) Then
            TextBox15.Text = "0.01"
        End If
        If (Val(TextBox15.Text) > 0.99) Then
            TextBox15.Text = "0.99"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox15_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox15.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox15.Text = MouseWheelChangeTextData(TextBox15.Text, e.Delta, 0.01, 0.99, 0.01)

    End Sub
    Private Sub TextBox15_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox15.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox15.Text = KeyUpDownChangeTextData(TextBox15.Text, e.KeyValue, 0.01, 0.99, 0.01, 0.1)

    End Sub

    Private Sub TextBox16_TextChanged(sender As Object, e As EventArgs) Handles TextBox16.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox16.Text) < 0) Then
            TextBox16.Text = "0.00"
        End If
        ' The ceiling test is > 1, but the replacement is 0.99. So 1 itself and values such as
        ' 0.995 are kept, while 1.5 becomes 0.99; the wheel and keys use 0.99 as their upper
        ' bound.
        If (Val(TextBox16.Text) > 1) Then
            TextBox16.Text = "0.99"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox16_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox16.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox16.Text = MouseWheelChangeTextData(TextBox16.Text, e.Delta, 0, 0.99, 0.01)

    End Sub
    Private Sub TextBox16_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox16.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox16.Text = KeyUpDownChangeTextData(TextBox16.Text, e.KeyValue, 0, 0.99, 0.01, 0.1)

    End Sub

    Private Sub TextBox17_TextChanged(sender As Object, e As EventArgs) Handles TextBox17.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox17.Text) < 0.001) Then
            TextBox17.Text = "0.001"
        End If
        ' Same shape as TextBox16: only values above 10 become 9.999, so 10 itself is kept.
        If (Val(TextBox17.Text) > 10) Then
            TextBox17.Text = "9.999"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox17_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox17.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox17.Text = MouseWheelChangeTextData(TextBox17.Text, e.Delta, 0.001, 9.999, 0.001)

    End Sub
    Private Sub TextBox17_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox17.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox17.Text = KeyUpDownChangeTextData(TextBox17.Text, e.KeyValue, 0.001, 9.999, 0.001, 0.1)

    End Sub

    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0 to 10. The 0.001 wheel step needs 10,000 steps to cross the range.
        If (Val(TextBox18.Text) < 0) Then
            TextBox18.Text = "0"
        End If
        If (Val(TextBox18.Text) > 10) Then
            TextBox18.Text = "10"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox18_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox18.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox18.Text = MouseWheelChangeTextData(TextBox18.Text, e.Delta, 0, 10, 0.001)

    End Sub
    Private Sub TextBox18_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox18.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Passes a seventh argument, 1, that the other KeyUp calls here leave out.
        TextBox18.Text = KeyUpDownChangeTextData(TextBox18.Text, e.KeyValue, 0, 10, 0.001, 0.1, 1)

    End Sub

    Private Sub TextBox19_TextChanged(sender As Object, e As EventArgs) Handles TextBox19.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox19.Text) < 0.001) Then
            ' A value below 0.001, 0 included, becomes 0.001, where the wheel and keys stop too.
            TextBox19.Text = "0.001"
        End If
        If (Val(TextBox19.Text) > 10) Then
            TextBox19.Text = "10"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox19_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox19.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox19.Text = MouseWheelChangeTextData(TextBox19.Text, e.Delta, 0.001, 10, 0.001)

    End Sub
    Private Sub TextBox19_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox19.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox19.Text = KeyUpDownChangeTextData(TextBox19.Text, e.KeyValue, 0.001, 10, 0.001, 0.1)

    End Sub

    Private Sub TextBox20_TextChanged(sender As Object, e As EventArgs) Handles TextBox20.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox20.Text) < 0) Then
            TextBox20.Text = "0"
        End If
        ' Kept within 0 to 2. KeyUp passes 0.25 where most boxes pass 0.1 or 1.
        If (Val(TextBox20.Text) > 2) Then
            TextBox20.Text = "2"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox20_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox20.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox20.Text = MouseWheelChangeTextData(TextBox20.Text, e.Delta, 0, 2, 0.01)

    End Sub
    Private Sub TextBox20_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox20.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox20.Text = KeyUpDownChangeTextData(TextBox20.Text, e.KeyValue, 0, 2, 0.01, 0.25)

    End Sub

    Private Sub TextBox21_TextChanged(sender As Object, e As EventArgs) Handles TextBox21.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' The only range here that allows negatives, running symmetrically from -0.9 to 0.9.
        If (Val(TextBox21.Text) < -0.9) Then
            TextBox21.Text = "-0.9"
        End If
        If (Val(TextBox21.Text) > 0.9) Then
            TextBox21.Text = "0.9"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox21_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox21.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox21.Text = MouseWheelChangeTextData(TextBox21.Text, e.Delta, -0.9, 0.9, 0.01)

    End Sub
    Private Sub TextBox21_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox21.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox21.Text = KeyUpDownChangeTextData(TextBox21.Text, e.KeyValue, -0.9, 0.9, 0.01, 0.1)

    End Sub

    Private Sub TextBox22_TextChanged(sender As Object, e As EventArgs) Handles TextBox22.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0 to 10, with the same 0.01 wheel step as TextBox20.
        If (Val(TextBox22.Text) < 0) Then
            TextBox22.Text = "0"
        End If
        If (Val(TextBox22.Text) > 10) Then
            TextBox22.Text = "10"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox22_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox22.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox22.Text = MouseWheelChangeTextData(TextBox22.Text, e.Delta, 0, 10, 0.01)

    End Sub
    Private Sub TextBox22_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox22.KeyUp
        If (bStartUp = True) Then Exit Sub  '初期化中

        TextBox22.Text = KeyUpDownChangeTextData(TextBox22.Text, e.KeyValue, 0, 10, 0.01, 0.1)

    End Sub

    Private Sub TextBox23_TextChanged(sender As Object, e As EventArgs) Handles TextBox23.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        If (Val(TextBox23.Text) < 0) Then
            TextBox23.Text = "0"
        End If
        If (Val(TextBox23.Text) > 100) Then
            TextBox23.Text = "100"
        End If

        ' The only box here whose change calls SetColors. It does so before DrawAll, so the redraw
        ' follows the color reset.
        SetColors()
        DrawAll()
    End Sub
    Private Sub TextBox23_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox23.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox23.Text = MouseWheelChangeTextData(TextBox23.Text, e.Delta, 0, 100, 1)

    End Sub
    Private Sub TextBox23_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox23.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox23.Text = KeyUpDownChangeTextData(TextBox23.Text, e.KeyValue, 0, 100, 1, 10)

    End Sub

    Private Sub TextBox24_TextChanged(sender As Object, e As EventArgs) Handles TextBox24.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' The 20 floor keeps the window at least 20 percent opaque: a typed 10 is raised to 20,
        ' giving Opacity 0.2.
        If (Val(TextBox24.Text) < 20) Then
            TextBox24.Text = "20"
        End If
        If (Val(TextBox24.Text) > 100) Then
            TextBox24.Text = "100"
        End If

        ' Changes only opacity; unlike the other boxes, this one does not call DrawAll.
        Me.Opacity = Val(TextBox24.Text) / 100.0
    End Sub
    Private Sub TextBox24_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox24.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox24.Text = MouseWheelChangeTextData(TextBox24.Text, e.Delta, 20, 100, 1)

    End Sub
    Private Sub TextBox24_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox24.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox24.Text = KeyUpDownChangeTextData(TextBox24.Text, e.KeyValue, 20, 100, 1, 10)

    End Sub

    Private Sub TextBox25_TextChanged(sender As Object, e As EventArgs) Handles TextBox25.TextChanged
        If (bStartUp = True) Then Exit Sub   '初期化中

        ' Kept within 0 to 1, the same as TextBox6 and TextBox11.
        If (Val(TextBox25.Text) < 0) Then
            TextBox25.Text = "0"
        End If
        If (Val(TextBox25.Text) > 1) Then
            TextBox25.Text = "1"
        End If

        DrawAll()
    End Sub
    Private Sub TextBox25_MouseWheel(sender As Object, e As MouseEventArgs) Handles TextBox25.MouseWheel
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox25.Text = MouseWheelChangeTextData(TextBox25.Text, e.Delta, 0, 1, 0.01)

    End Sub
    Private Sub TextBox25_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox25.KeyUp
        If (bStartUp = True) Then Exit Sub   '初期化中

        TextBox25.Text = KeyUpDownChangeTextData(TextBox25.Text, e.KeyValue, 0, 1, 0.01, 0.1)

    End Sub

End Class
