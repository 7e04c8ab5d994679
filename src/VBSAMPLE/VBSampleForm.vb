' Runs a NATOC train layout from a Windows form: buttons start and stop a test run, and a timer
' shows the train's position and control status. A test is a device-side program, a .ntc file
' passed to ExecProgram, or a scripted sequence in Command2_Click that sends layout and sound
' commands in order. The script blocks its click handler, but WaitTime keeps pumping messages so
' the stop button and the timer still run. DoAuto links the script to the stop button, and the
' timer re-enables the buttons once the status shows no running test.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class VBSampleForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' True only while the application-side script runs. WaitTime, CheckTrainPosition and
	''' CheckTrainLoop return False once it is cleared, and that sends the script to its stop step.
	''' </summary>
	Public DoAuto As Boolean
	
	'タイマー用関数
	Private Declare Function timeGetTime Lib "winmm.dll" Alias "timeGetTime" () As Integer

    '--- メインプロシジャ ---------------------------------------------------
    'メインプロシジャ
    '-----------------------------------------------------------------------
    <STAThread()> _
    Public Shared Sub Main()
        ' Runs the message loop on the form's default instance, so the form and all its handlers
        ' share that one instance.
        System.Windows.Forms.Application.Run(VBSampleForm)
    End Sub

	'--- 「終了」ボタンの動作 ------------------------------------------------
	'「終了」ボタンがクリックされたときの動作
	'-----------------------------------------------------------------------
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        '終了
        Me.Close()
    End Sub
	
	'--- 「テスト開始」ボタンの動作 ------------------------------------------
	'「テスト開始」ボタンがクリックされたときの動作
	'-----------------------------------------------------------------------
    Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dim ret As Short
        'ファイル選択用ダイアログオープン用変数宣言
        Dim dialog As New OpenFileDialog
        'コマンドボタン操作処理
        Command2.Enabled = False '「テスト開始」ボタンを使用不能に
        ' Start is disabled first because the script pumps messages in WaitTime; otherwise a
        ' second click could start another test inside the running one.
        Command3.Enabled = True '「テスト停止」ボタンを使用可能に
        'オプションボタン操作処理
        Option1.Enabled = False 'アプリケーション側プログラムボタンを使用不能に
        Option2.Enabled = False '本体側プログラムボタンを使用不能に
        ' The option buttons are locked because Command3_Click chooses how to stop from whichever
        ' option is checked.
        Option3.Enabled = False '新規プログラムボタンを使用不能に
        '選択されたプログラムボタンによって動作判定
        If Option2.Checked Then
            '「本体側プログラム」ボタンが選択されている場合
            'NATOCコントロールの実行
            ret = ControlNATOC(NATOC_AUTO_START)
            ' A negative result means the start failed, and control falls through to EndTest so
            ' SDK_AUTO_STOP is still sent. On success the handler returns at once and the timer
            ' later restores the buttons.
            If ret >= 0 Then Exit Sub
        ElseIf Option3.Checked Then
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'NATOCファイルの実行処理
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            dialog.Filter = "NATOCﾌｧｲﾙ (*.ntc)|*.ntc||" 'ダイアログ表示ファイル設定
            If dialog.ShowDialog = DialogResult.OK Then 'ダイアログを開いて「開く」ボタンが押された場合
                ret = ExecProgram(dialog.FileName, 0) 'ファイル実行
            End If
            ' This path returns even when the dialog is cancelled; the buttons stay disabled until
            ' a timer tick finds the running-test flag clear.
            Exit Sub
        Else
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'アプリケーション側NATOCプログラムの例
            '終了コマンドを実行するプログラム例
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            DoAuto = True
            'メイン部分
            ret = ControlNATOC(SDK_AUTO_START)
            ' A negative result from any command counts as failure; the remaining steps are
            ' skipped and control goes straight to EndTest.
            If ret < 0 Then GoTo EndTest
            ret = ControlLayout(LAYOUT_POINT1_BRANCH)
            If ret < 0 Then GoTo EndTest
            ret = ControlLayout(LAYOUT_TRAIN_FORWARD)
            If ret < 0 Then GoTo EndTest
            ret = ControlSound(SOUND_INIT_OVERLAP, 1)
            If ret < 0 Then GoTo EndTest
            ' WaitTime returns False if the stop button clears DoAuto during the 5000 ms pause.
            If WaitTime(5000) = False Then GoTo EndTest '待ち時間調整
            ret = ControlSound(SOUND_PLAY_LOOP, 2)
            If ret < 0 Then GoTo EndTest
            ret = ControlLayout(LAYOUT_POINT1_THROUGH)
            If ret < 0 Then GoTo EndTest
            ret = ControlLayout(LAYOUT_TRAIN_BACKWARD)
            If ret < 0 Then GoTo EndTest
            '３周するまで待つ
            If CheckTrainLoop(3) = False Then GoTo EndTest '周回の確認
            ret = ControlSound(SOUND_PLAY_START, 1)
            If ret < 0 Then GoTo EndTest
            ret = ControlLayout(LAYOUT_POINT1_BRANCH)
            If ret < 0 Then GoTo EndTest
            ' Waits until the lead car is within 32 units of (376, 222) before the train is
            ' stopped.
            If CheckTrainPosition(376, 222, 32) = False Then GoTo EndTest '座標の確認
            ret = ControlLayout(LAYOUT_TRAIN_STOP)
            If ret < 0 Then GoTo EndTest
            ret = ControlSound(SOUND_PLAY_STOP, 2)
            If ret < 0 Then GoTo EndTest
            If WaitTime(5000) = False Then GoTo EndTest '待ち時間を調整
            ' DoAuto is cleared only on this normal end; the GoTo paths leave it unchanged.
            DoAuto = False
        End If
' Every scripted path, whether it finishes or fails, ends here, and so does a failed device-side
' start.
EndTest:
        '終了コマンドを発行
        ret = ControlNATOC(SDK_AUTO_STOP)
    End Sub
	
	
	'--- 「テスト停止」ボタンの動作 ------------------------------------------
	'「テスト停止」ボタンがクリックされたときの動作
	'-----------------------------------------------------------------------
    Private Sub Command3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command3.Click
        Dim ret As Short
        
        '動作を停止する
        If Option2.Checked Or Option3.Checked Then
            ' Device-side and file programs are stopped with NATOC_AUTO_STOP. The application-side
            ' script is stopped by clearing DoAuto, which every wait loop polls.
            ret = ControlNATOC(NATOC_AUTO_STOP)
        Else
            DoAuto = False
        End If
    End Sub
	
	
	'--- フォームロード時の動作 ----------------------------------------------
	'フォームがロードされたときの動作
	'-----------------------------------------------------------------------
    Private Sub VBSampleForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ret As Short

        'NATOCの初期化を行う
        ret = InitNATOC(0, Me.View.Handle.ToInt32)
        If ret < 0 Then Exit Sub

    End Sub
	
	
	'--- タイマイベント時の動作 -------------------------------------------------
	'タイマイベントが発生したときの動作
	'-----------------------------------------------------------------------
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim ret As Short
        Dim X As Short
        Dim Y As Short
        Dim Angle As Short
        Dim LoopCount As Short
        Dim cstatus As Short

        '座標情報の取得
        ret = GetTrainPosition(X, Y, LoopCount, Angle)
        ' If the position query fails, the labels keep the values from the last good tick.
        If ret = 0 Then
            '自車情報が正常に得られているとき
            Me.PositionX.Text = CStr(X) 'X座標出力
            Me.PositionY.Text = CStr(Y) 'Y座標出力
            Me.LoopCount.Text = CStr(LoopCount) '周回数出力
            Me.Angle.Text = CStr(Angle) '角度出力
        End If

        '制御ステータスの取得
        ret = GetControlStatus(cstatus)
        ' Each CONTROL_STATUS bit sets one checkbox: a set bit checks Control(0) running,
        ' Control(1) direction, or Control(2) the point, and a clear bit unchecks it.
        If ret = 0 Then
            '自車制御ステータスが正常に得られているとき
            If (cstatus And CONTROL_STATUS_START) = 0 Then
                ' 運転中チェックボックスをオフにする
                Me.Control(0).CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                ' 運転中チェックボックスをオンにする
                Me.Control(0).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If (cstatus And CONTROL_STATUS_DIRECT) = 0 Then
                ' 進行方向チェックボックスをオフにする
                Me.Control(1).CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                ' 進行方向チェックボックスをオンにする
                Me.Control(1).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            If (cstatus And CONTROL_STATUS_POINT1) = 0 Then
                ' ポイントチェックボックスをオフにする
                Me.Control(2).CheckState = System.Windows.Forms.CheckState.Unchecked
            Else
                ' ポイントチェックボックスをオンにする
                Me.Control(2).CheckState = System.Windows.Forms.CheckState.Checked
            End If
            ' CONTROL_STATUS_AUTO is the running-test flag. The buttons are only rewritten when
            ' they disagree with it, so a test that ends on the device side enables "テスト開始" again
            ' on the next tick.
            If ((((cstatus And CONTROL_STATUS_AUTO) = 0) And Me.Command3.Enabled) Or (((cstatus And CONTROL_STATUS_AUTO) <> 0) And Me.Command2.Enabled)) Then
                'テスト中でない かつ 「テスト停止」ボタンが使用可能な場合
                'またはテスト中フラグがオン かつ 「テスト開始」ボタンが使用可能な場合
                Me.Command2.Enabled = ((cstatus And CONTROL_STATUS_AUTO) = 0) 'テスト中フラグがオフならば「テスト開始」ボタンが使用可能
                Me.Command3.Enabled = ((cstatus And CONTROL_STATUS_AUTO) <> 0) 'テスト中フラグがオンならば「テスト停止」ボタンが使用可能
                ' While the flag is set, the options stay locked, so the stop method cannot change
                ' in the middle of a test.
                Me.Option1.Enabled = ((cstatus And CONTROL_STATUS_AUTO) = 0) 'テスト中フラグがオフならばアプリケーション側プログラムボタンが使用可能
                Me.Option2.Enabled = ((cstatus And CONTROL_STATUS_AUTO) = 0) 'テスト中フラグがオフならば本体側プログラムボタンが使用可能
                Me.Option3.Enabled = ((cstatus And CONTROL_STATUS_AUTO) = 0) 'テスト中フラグがオフならば新規プログラムボタンが使用可能
            End If
        End If

    End Sub

    '--- 時間待ち動作 -----------------------------------------------------
    'wait_time[msec] 待つ
    '-----------------------------------------------------------------------
    Private Function WaitTime(ByVal wait_time As Short) As Boolean

        Dim tim As Integer
        ' timeGetTime counts milliseconds, so the difference from this start value is the time
        ' elapsed. Because wait_time is a Short, the longest wait is 32767 ms.
        tim = timeGetTime()
        Do
            ' DoEvents lets clicks and timer ticks run during the wait; without it the stop button
            ' could not clear DoAuto until the wait ended.
            System.Windows.Forms.Application.DoEvents()
        Loop Until (DoAuto = 0) Or (timeGetTime() - tim >= wait_time)
        'ユーザが停止ボタンを押した場合Falseを返す
        WaitTime = DoAuto
    End Function

    '--- 列車が投入されているか確認する動作 ---------------------------------
    '座標(x,y)から半径rangeの範囲内に列車が入ったか確認する
    '編成の先頭車両に注意してください
    '-----------------------------------------------------------------------
    Private Function CheckTrainPosition(ByVal x As Short, ByVal y As Short, ByVal range As Short) As Boolean
        ' The result starts as True, so the Exit Function inside the loop returns True.
        CheckTrainPosition = True
        Dim r As Integer
        Dim tx As Short
        Dim ty As Short
        Dim tlc As Short
        Dim ta As Short
        Dim lx As Integer
        Dim ly As Integer
        Dim ret As Short
        ' Comparing squared distances avoids a square root. For a train at (390, 240) and a target
        ' of (376, 222, 32): lx = -14 and ly = -18, so 196 + 324 = 520, which is under 1024, and
        ' the check passes. A train at exactly distance 32 does not count.
        r = range * range 'チェックする範囲（※二乗値）
        Do
            ret = GetTrainPosition(tx, ty, tlc, ta) '座標取得
            ' A failed position read is ignored, and the read is tried again after the 50 ms
            ' pause.
            If ret = 0 Then
                lx = x - tx
                ly = y - ty
                '三平方の定理により座標(x,y)と列車座標間の距離を比較する
                If (lx * lx + ly * ly) < r Then Exit Function '範囲内ならば終了
            End If
            '指定範囲外なら適当な時間待つ
            WaitTime(50)
        Loop While DoAuto 'ユーザが停止ボタン押したらFalseを返す
        ' Reached only after DoAuto is cleared, which tells the caller the test was stopped.
        CheckTrainPosition = False
    End Function

    '--- 列車が周回したか確認する動作 ------------------------------------------
    'loop_count 周回するまで現在の位置情報を更新する
    '編成の先頭車両に注意してください
    '-------------------------------------------------------------------------
    Private Function CheckTrainLoop(ByVal loop_count) As Boolean
        CheckTrainLoop = True
        Dim target_len As Integer
        Dim tx As Short
        Dim ty As Short
        Dim cur_len As Integer
        Dim new_len As Integer
        Dim tlc As Short
        Dim ta As Short
        Dim ret As Short
        ' loop_count has no declared type, so with Option Strict Off the multiplication is
        ' late-bound.
        target_len = loop_count * 360 '必要な角度を算出
        ret = GetTrainPosition(tx, ty, tlc, ta) '座標取得
        ' If the first read fails there is no baseline, so the function returns False at once
        ' without waiting.
        If ret = 0 Then
            '現在の地点から必要な角度進む
            cur_len = tlc
            ' Combines the lap count and the angle into total degrees; for example, 2 laps at 90
            ' degrees gives 2 × 360 + 90 = 810.
            cur_len = cur_len * 360 + ta
            Do
                ret = GetTrainPosition(tx, ty, tlc, ta) '座標取得
                If ret = 0 Then
                    new_len = tlc
                    new_len = new_len * 360 + ta
                    ' Starting from 810 with a target of 1080, the loop exits when new_len is
                    ' above 1890. Five laps at 91 degrees gives 1891 and ends the wait, but
                    ' exactly 1890 keeps waiting.
                    If (new_len - cur_len) > target_len Then '必要な角度進んだら終了
                        Exit Function
                    End If
                End If
                '必要な角度進むまで、適当な時間待つ
                WaitTime(100)
            Loop While DoAuto 'ユーザが停止ボタン押したらFalseを返す
        End If
        ' Reached only when the first read fails or when DoAuto is cleared during the wait.
        CheckTrainLoop = False
    End Function
End Class
