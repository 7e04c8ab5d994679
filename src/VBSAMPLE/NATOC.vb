' Declares the functions exported by NATOC.dll and the numeric values passed to them or read back
' from them. Callers pick a command constant from the matching group below and pass it to
' ControlNATOC, ControlLayout, ControlSound or ControlOption, then test the status word that
' GetControlStatus fills against the CONTROL_STATUS bit flags.
Option Strict Off
Option Explicit On
Module NATOC
	'NATOCDLL関数の仮想宣言です
	Declare Function InitNATOC Lib "NATOC.dll" Alias "InitNATOC" (ByVal licenseKey As Integer, ByVal hWnd As Integer) As Short
	''' <summary>
	''' All four position values come back through ByRef arguments, so the caller supplies variables
	''' for the DLL to fill.
	''' </summary>
	Declare Function GetTrainPosition Lib "NATOC.dll" Alias "GetTrainPosition" (ByRef train_x As Short, ByRef train_y As Short, ByRef train_loop As Short, ByRef train_angle As Short) As Short
	Declare Function GetControlStatus Lib "NATOC.dll" Alias "GetControlStatus" (ByRef status As Short) As Short
	Declare Function ControlNATOC Lib "NATOC.dll" Alias "ControlNATOC" (ByVal command As Short) As Short
	Declare Function ControlLayout Lib "NATOC.dll" Alias "ControlLayout" (ByVal command As Short) As Short
	Declare Function ControlSound Lib "NATOC.dll" Alias "ControlSound" (ByVal command As Short, ByVal sound_no As Short) As Short
	Declare Function ControlOption Lib "NATOC.dll" Alias "ControlOption" (ByVal command As Short, ByVal relay_no As Short) As Short
	Declare Function ControlSpeed Lib "NATOC.dll" Alias "ControlSpeed" (ByVal speed As Short, ByVal fade As Short) As Short
	''' <summary>
	''' Because it is declared without Unicode or Auto, the program string is passed to the DLL as
	''' an ANSI string.
	''' </summary>
	Declare Function ExecProgram Lib "NATOC.dll" Alias "ExecProgram" (ByVal program As String, ByVal wait_done As Short) As Short
	
	'プログラムNATOC部で使用するマクロ定数定義
	'*************************************************************
	' 制御コマンド対応値
	'*************************************************************
	Public Const SDK_AUTO_STOP As Short = 0 'SDK自動/手動切替[停止(手動)]
	Public Const SDK_AUTO_START As Short = 1 'SDK自動/手動切替[開始(自動)]
	''' <summary>
	''' These share 0-based numbering with no overlap, so 10 and 11 can never be confused with the
	''' SDK switch values 0 and 1.
	''' </summary>
	Public Const NATOC_AUTO_STOP As Short = 10 'NATOC自動/手動切替[停止(手動)]
	Public Const NATOC_AUTO_START As Short = 11 'NATOC自動/手動切替[開始(自動)]
	'レイアウト制御
	Public Const LAYOUT_TRAIN_STOP As Short = 0 '走行停止
	''' <summary>
	''' Values repeat across groups, so 0 here stops the train while 0 in the sound group stops
	''' playback; the function called decides which meaning applies.
	''' </summary>
	Public Const LAYOUT_TRAIN_FORWARD As Short = 1 '走行指示(前進)
	Public Const LAYOUT_TRAIN_BACKWARD As Short = 2 '走行指示(後進)
	''' <summary>
	''' Point n uses 2n+1 for through and 2n+2 for branch, so point 3 is 7 and 8.
	''' </summary>
	Public Const LAYOUT_POINT1_THROUGH As Short = 3 '分岐(ポイント１)[通過]
	Public Const LAYOUT_POINT1_BRANCH As Short = 4 '分岐(ポイント１)[分岐]
	Public Const LAYOUT_POINT2_THROUGH As Short = 5 '分岐(ポイント２)[通過]
	Public Const LAYOUT_POINT2_BRANCH As Short = 6 '分岐(ポイント２)[分岐]
	Public Const LAYOUT_POINT3_THROUGH As Short = 7 '分岐(ポイント３)[通過]
	Public Const LAYOUT_POINT3_BRANCH As Short = 8 '分岐(ポイント３)[分岐]
	Public Const LAYOUT_POINT4_THROUGH As Short = 9 '分岐(ポイント４)[通過]
	Public Const LAYOUT_POINT4_BRANCH As Short = 10 '分岐(ポイント４)[分岐]
	'音源制御
	Public Const SOUND_PLAY_STOP As Short = 0 '音楽再生停止
	Public Const SOUND_PLAY_START As Short = 1 '音楽再生開始
	Public Const SOUND_PLAY_LOOP As Short = 2 '音楽再生ループ
	Public Const SOUND_INIT_OVERLAP As Short = 3 '音楽重複再生
	'オプション制御
	Public Const OPTION_RELAY_OFF As Short = 0 'リレーオフ
	Public Const OPTION_RELAY_ON As Short = 1 'リレーオン
	'コントロールステータス
	Public Const CONTROL_STATUS_POWER As Integer = 1 '電源部
	Public Const CONTROL_STATUS_START As Integer = 2 '発車
	Public Const CONTROL_STATUS_DIRECT As Integer = 4 '直流制御部
	Public Const CONTROL_STATUS_POINT1 As Integer = 8 'ポイント１
	Public Const CONTROL_STATUS_POINT2 As Integer = 16 'ポイント２
	Public Const CONTROL_STATUS_POINT3 As Integer = 32 'ポイント３
	Public Const CONTROL_STATUS_POINT4 As Integer = 64 'ポイント４
	Public Const CONTROL_STATUS_AUTO As Integer = 128 '自動走行
End Module
