Partial Class Form1
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	'注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。
	'コード エディタを使って変更しないでください。
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents rx As System.Windows.Forms.TextBox
	Friend WithEvents btnOpen As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnSet As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.IP = New System.Windows.Forms.TextBox
		Me.PORT = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.CH0_EN = New System.Windows.Forms.CheckBox
		Me.CH1_EN = New System.Windows.Forms.CheckBox
		Me.CH2_EN = New System.Windows.Forms.CheckBox
		Me.CH3_EN = New System.Windows.Forms.CheckBox
		Me.CH7_EN = New System.Windows.Forms.CheckBox
		Me.CH6_EN = New System.Windows.Forms.CheckBox
		Me.CH5_EN = New System.Windows.Forms.CheckBox
		Me.CH4_EN = New System.Windows.Forms.CheckBox
		Me.btnOpen = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnSet = New System.Windows.Forms.Button
		Me.tx = New System.Windows.Forms.TextBox
		Me.rx = New System.Windows.Forms.TextBox
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.directInput = New System.Windows.Forms.TextBox
		Me.btnSend = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'IP
		'
		Me.IP.Location = New System.Drawing.Point(72, 15)
		Me.IP.Name = "IP"
		Me.IP.Size = New System.Drawing.Size(152, 19)
		Me.IP.TabIndex = 0
		Me.IP.Text = "192.168.0.90"
		Me.IP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'PORT
		'
		Me.PORT.Location = New System.Drawing.Point(296, 15)
		Me.PORT.Name = "PORT"
		Me.PORT.Size = New System.Drawing.Size(56, 19)
		Me.PORT.TabIndex = 4
		Me.PORT.Text = "56346"
		Me.PORT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(240, 16)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(48, 16)
		Me.Label2.TabIndex = 13
		Me.Label2.Text = "PORT #"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(48, 16)
		Me.Label1.TabIndex = 12
		Me.Label1.Text = "IP Addr"
		'
		'CH0_EN
		'
		Me.CH0_EN.Location = New System.Drawing.Point(56, 88)
		Me.CH0_EN.Name = "CH0_EN"
		Me.CH0_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH0_EN.TabIndex = 29
		Me.CH0_EN.Text = "CH0"
		'
		'CH1_EN
		'
		Me.CH1_EN.Location = New System.Drawing.Point(56, 112)
		Me.CH1_EN.Name = "CH1_EN"
		Me.CH1_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH1_EN.TabIndex = 30
		Me.CH1_EN.Text = "CH1"
		'
		'CH2_EN
		'
		Me.CH2_EN.Location = New System.Drawing.Point(56, 136)
		Me.CH2_EN.Name = "CH2_EN"
		Me.CH2_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH2_EN.TabIndex = 31
		Me.CH2_EN.Text = "CH2"
		'
		'CH3_EN
		'
		Me.CH3_EN.Location = New System.Drawing.Point(56, 160)
		Me.CH3_EN.Name = "CH3_EN"
		Me.CH3_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH3_EN.TabIndex = 32
		Me.CH3_EN.Text = "CH3"
		'
		'CH7_EN
		'
		Me.CH7_EN.Location = New System.Drawing.Point(120, 160)
		Me.CH7_EN.Name = "CH7_EN"
		Me.CH7_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH7_EN.TabIndex = 36
		Me.CH7_EN.Text = "CH7"
		'
		'CH6_EN
		'
		Me.CH6_EN.Location = New System.Drawing.Point(120, 136)
		Me.CH6_EN.Name = "CH6_EN"
		Me.CH6_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH6_EN.TabIndex = 35
		Me.CH6_EN.Text = "CH6"
		'
		'CH5_EN
		'
		Me.CH5_EN.Location = New System.Drawing.Point(120, 112)
		Me.CH5_EN.Name = "CH5_EN"
		Me.CH5_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH5_EN.TabIndex = 34
		Me.CH5_EN.Text = "CH5"
		'
		'CH4_EN
		'
		Me.CH4_EN.Location = New System.Drawing.Point(120, 88)
		Me.CH4_EN.Name = "CH4_EN"
		Me.CH4_EN.Size = New System.Drawing.Size(56, 24)
		Me.CH4_EN.TabIndex = 33
		Me.CH4_EN.Text = "CH4"
		'
		'btnOpen
		'
		Me.btnOpen.Location = New System.Drawing.Point(368, 16)
		Me.btnOpen.Name = "btnOpen"
		Me.btnOpen.TabIndex = 37
		Me.btnOpen.Text = "open"
		'
		'btnClose
		'
		Me.btnClose.Enabled = False
		Me.btnClose.Location = New System.Drawing.Point(456, 16)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.TabIndex = 38
		Me.btnClose.Text = "close"
		'
		'btnSet
		'
		Me.btnSet.Enabled = False
		Me.btnSet.Location = New System.Drawing.Point(72, 200)
		Me.btnSet.Name = "btnSet"
		Me.btnSet.TabIndex = 39
		Me.btnSet.Text = "set"
		'
		'tx
		'
		Me.tx.Location = New System.Drawing.Point(208, 80)
		Me.tx.Multiline = True
		Me.tx.Name = "tx"
		Me.tx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.tx.Size = New System.Drawing.Size(152, 152)
		Me.tx.TabIndex = 40
		Me.tx.Text = ""
		'
		'rx
		'
		Me.rx.Location = New System.Drawing.Point(376, 80)
		Me.rx.Multiline = True
		Me.rx.Name = "rx"
		Me.rx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.rx.Size = New System.Drawing.Size(152, 152)
		Me.rx.TabIndex = 41
		Me.rx.Text = ""
		'
		'Timer1
		'
		'
		'directInput
		'
		Me.directInput.Location = New System.Drawing.Point(208, 48)
		Me.directInput.Name = "directInput"
		Me.directInput.Size = New System.Drawing.Size(240, 19)
		Me.directInput.TabIndex = 42
		Me.directInput.Text = "set co 255"
		'
		'btnSend
		'
		Me.btnSend.Enabled = False
		Me.btnSend.Location = New System.Drawing.Point(456, 48)
		Me.btnSend.Name = "btnSend"
		Me.btnSend.TabIndex = 43
		Me.btnSend.Text = "send"
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(546, 247)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSend, Me.directInput, Me.rx, Me.tx, Me.btnSet, Me.btnClose, Me.btnOpen, Me.CH7_EN, Me.CH6_EN, Me.CH5_EN, Me.CH4_EN, Me.CH3_EN, Me.CH2_EN, Me.CH1_EN, Me.CH0_EN, Me.IP, Me.Label2, Me.Label1, Me.PORT})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.Name = "Form1"
		Me.Text = "VBSAMPLE"
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents IP As System.Windows.Forms.TextBox
	Friend WithEvents PORT As System.Windows.Forms.TextBox
	Friend WithEvents CH4_EN As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents CH5_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH0_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH1_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH2_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH6_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH3_EN As System.Windows.Forms.CheckBox
	Friend WithEvents CH7_EN As System.Windows.Forms.CheckBox
	Friend WithEvents directInput As System.Windows.Forms.TextBox
	Friend WithEvents btnSend As System.Windows.Forms.Button
	Friend WithEvents tx As System.Windows.Forms.TextBox

End Class
