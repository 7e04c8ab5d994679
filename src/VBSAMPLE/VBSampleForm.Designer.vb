<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VBSampleForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _Control_1 As System.Windows.Forms.CheckBox
    Public WithEvents Option2 As System.Windows.Forms.RadioButton
    Public WithEvents Option1 As System.Windows.Forms.RadioButton
    Public WithEvents Angle As System.Windows.Forms.TextBox
    Public WithEvents LoopCount As System.Windows.Forms.TextBox
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents PositionY As System.Windows.Forms.TextBox
    Public WithEvents PositionX As System.Windows.Forms.TextBox
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents View As System.Windows.Forms.PictureBox
    Public WithEvents _Control_2 As System.Windows.Forms.CheckBox
    Public WithEvents _Control_0 As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Control As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._Control_1 = New System.Windows.Forms.CheckBox
        Me.Option2 = New System.Windows.Forms.RadioButton
        Me.Option1 = New System.Windows.Forms.RadioButton
        Me.Angle = New System.Windows.Forms.TextBox
        Me.LoopCount = New System.Windows.Forms.TextBox
        Me.Command3 = New System.Windows.Forms.Button
        Me.Command2 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PositionY = New System.Windows.Forms.TextBox
        Me.PositionX = New System.Windows.Forms.TextBox
        Me.Command1 = New System.Windows.Forms.Button
        Me.View = New System.Windows.Forms.PictureBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._Control_2 = New System.Windows.Forms.CheckBox
        Me._Control_0 = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Control = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.Option3 = New System.Windows.Forms.RadioButton
        CType(Me.View, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.Control, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_Control_1
        '
        Me._Control_1.BackColor = System.Drawing.SystemColors.Control
        Me._Control_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Control_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Control.SetIndex(Me._Control_1, CType(1, Short))
        Me._Control_1.Location = New System.Drawing.Point(184, 296)
        Me._Control_1.Name = "_Control_1"
        Me._Control_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Control_1.Size = New System.Drawing.Size(97, 17)
        Me._Control_1.TabIndex = 16
        Me._Control_1.Text = "進行方向"
        Me._Control_1.UseVisualStyleBackColor = False
        '
        'Option2
        '
        Me.Option2.BackColor = System.Drawing.SystemColors.Control
        Me.Option2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option2.Location = New System.Drawing.Point(344, 139)
        Me.Option2.Name = "Option2"
        Me.Option2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2.Size = New System.Drawing.Size(80, 33)
        Me.Option2.TabIndex = 13
        Me.Option2.TabStop = True
        Me.Option2.Text = "本体側    ﾌﾟﾛｸﾞﾗﾑ"
        Me.Option2.UseVisualStyleBackColor = False
        '
        'Option1
        '
        Me.Option1.BackColor = System.Drawing.SystemColors.Control
        Me.Option1.Checked = True
        Me.Option1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option1.Location = New System.Drawing.Point(344, 105)
        Me.Option1.Name = "Option1"
        Me.Option1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1.Size = New System.Drawing.Size(97, 33)
        Me.Option1.TabIndex = 12
        Me.Option1.TabStop = True
        Me.Option1.Text = "ｱﾌﾟﾘｹｰｼｮﾝ側ﾌﾟﾛｸﾞﾗﾑ"
        Me.Option1.UseVisualStyleBackColor = False
        '
        'Angle
        '
        Me.Angle.AcceptsReturn = True
        Me.Angle.BackColor = System.Drawing.SystemColors.Window
        Me.Angle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Angle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Angle.Location = New System.Drawing.Point(376, 256)
        Me.Angle.MaxLength = 0
        Me.Angle.Name = "Angle"
        Me.Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Angle.Size = New System.Drawing.Size(57, 19)
        Me.Angle.TabIndex = 11
        Me.Angle.Text = "0"
        '
        'LoopCount
        '
        Me.LoopCount.AcceptsReturn = True
        Me.LoopCount.BackColor = System.Drawing.SystemColors.Window
        Me.LoopCount.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LoopCount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LoopCount.Location = New System.Drawing.Point(288, 256)
        Me.LoopCount.MaxLength = 0
        Me.LoopCount.Name = "LoopCount"
        Me.LoopCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LoopCount.Size = New System.Drawing.Size(49, 19)
        Me.LoopCount.TabIndex = 9
        Me.LoopCount.Text = "0"
        '
        'Command3
        '
        Me.Command3.BackColor = System.Drawing.SystemColors.Control
        Me.Command3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command3.Enabled = False
        Me.Command3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command3.Location = New System.Drawing.Point(360, 64)
        Me.Command3.Name = "Command3"
        Me.Command3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command3.Size = New System.Drawing.Size(73, 33)
        Me.Command3.TabIndex = 7
        Me.Command3.Text = "テスト停止"
        Me.Command3.UseVisualStyleBackColor = False
        '
        'Command2
        '
        Me.Command2.BackColor = System.Drawing.SystemColors.Control
        Me.Command2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command2.Location = New System.Drawing.Point(360, 24)
        Me.Command2.Name = "Command2"
        Me.Command2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command2.Size = New System.Drawing.Size(73, 33)
        Me.Command2.TabIndex = 6
        Me.Command2.Text = "テスト開始"
        Me.Command2.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'PositionY
        '
        Me.PositionY.AcceptsReturn = True
        Me.PositionY.BackColor = System.Drawing.SystemColors.Window
        Me.PositionY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PositionY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PositionY.Location = New System.Drawing.Point(176, 256)
        Me.PositionY.MaxLength = 0
        Me.PositionY.Name = "PositionY"
        Me.PositionY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PositionY.Size = New System.Drawing.Size(57, 19)
        Me.PositionY.TabIndex = 5
        Me.PositionY.Text = "0"
        '
        'PositionX
        '
        Me.PositionX.AcceptsReturn = True
        Me.PositionX.BackColor = System.Drawing.SystemColors.Window
        Me.PositionX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PositionX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PositionX.Location = New System.Drawing.Point(72, 256)
        Me.PositionX.MaxLength = 0
        Me.PositionX.Name = "PositionX"
        Me.PositionX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PositionX.Size = New System.Drawing.Size(57, 19)
        Me.PositionX.TabIndex = 3
        Me.PositionX.Text = "0"
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(352, 208)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(81, 33)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "終了"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'View
        '
        Me.View.BackColor = System.Drawing.SystemColors.Control
        Me.View.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.View.Cursor = System.Windows.Forms.Cursors.Default
        Me.View.ForeColor = System.Drawing.SystemColors.ControlText
        Me.View.Location = New System.Drawing.Point(0, 0)
        Me.View.Name = "View"
        Me.View.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.View.Size = New System.Drawing.Size(321, 241)
        Me.View.TabIndex = 0
        Me.View.TabStop = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._Control_2)
        Me.Frame1.Controls.Add(Me._Control_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(40, 280)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(401, 49)
        Me.Frame1.TabIndex = 14
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "コントローラー状態"
        '
        '_Control_2
        '
        Me._Control_2.BackColor = System.Drawing.SystemColors.Control
        Me._Control_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Control_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Control.SetIndex(Me._Control_2, CType(2, Short))
        Me._Control_2.Location = New System.Drawing.Point(280, 16)
        Me._Control_2.Name = "_Control_2"
        Me._Control_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Control_2.Size = New System.Drawing.Size(89, 17)
        Me._Control_2.TabIndex = 17
        Me._Control_2.Text = "ポイント"
        Me._Control_2.UseVisualStyleBackColor = False
        '
        '_Control_0
        '
        Me._Control_0.BackColor = System.Drawing.SystemColors.Control
        Me._Control_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Control_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Control.SetIndex(Me._Control_0, CType(0, Short))
        Me._Control_0.Location = New System.Drawing.Point(32, 16)
        Me._Control_0.Name = "_Control_0"
        Me._Control_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Control_0.Size = New System.Drawing.Size(89, 17)
        Me._Control_0.TabIndex = 15
        Me._Control_0.Text = "運転"
        Me._Control_0.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(344, 260)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(33, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "角度"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(240, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(45, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "周回数"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(136, 260)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(40, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Y座標"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(32, 260)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "X座標"
        '
        'Option3
        '
        Me.Option3.BackColor = System.Drawing.SystemColors.Control
        Me.Option3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Option3.Location = New System.Drawing.Point(344, 174)
        Me.Option3.Name = "Option3"
        Me.Option3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option3.Size = New System.Drawing.Size(105, 33)
        Me.Option3.TabIndex = 14
        Me.Option3.TabStop = True
        Me.Option3.Text = "新規ﾌﾟﾛｸﾞﾗﾑ"
        Me.Option3.UseVisualStyleBackColor = False
        '
        'VBSampleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(455, 336)
        Me.Controls.Add(Me.Option3)
        Me.Controls.Add(Me._Control_1)
        Me.Controls.Add(Me.Option2)
        Me.Controls.Add(Me.Option1)
        Me.Controls.Add(Me.Angle)
        Me.Controls.Add(Me.LoopCount)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.PositionY)
        Me.Controls.Add(Me.PositionX)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.View)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(8, 29)
        Me.Name = "VBSampleForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "NATOC SDKサンプルプログラム"
        CType(Me.View, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        CType(Me.Control, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Option3 As System.Windows.Forms.RadioButton
#End Region
End Class
