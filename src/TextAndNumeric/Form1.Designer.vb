<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.statusLabel = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'Button1
    '
    Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Button1.Location = New System.Drawing.Point(12, 132)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(440, 40)
    Me.Button1.TabIndex = 0
    Me.Button1.Text = "Create Origin Project"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(12, 97)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(440, 20)
    Me.TextBox1.TabIndex = 1
    Me.TextBox1.Text = "D:\MyTestProject.opj"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(12, 81)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(118, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "Origin Project file name:"
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(13, 13)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(439, 53)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "This sample demonstrates the TextAndNumericSetAlwaysAsText property of a Workshee" & _
 "t Column.  This property determines how text is treated when entered into a Text" & _
 "&&Numeric column."
    '
    'statusLabel
    '
    Me.statusLabel.Location = New System.Drawing.Point(13, 179)
    Me.statusLabel.Name = "statusLabel"
    Me.statusLabel.Size = New System.Drawing.Size(439, 24)
    Me.statusLabel.TabIndex = 4
    '
    'Form1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(464, 212)
    Me.Controls.Add(Me.statusLabel)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Button1)
    Me.Name = "Form1"
    Me.Text = "TextAndNumericSetAlwaysAsText"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents statusLabel As System.Windows.Forms.Label

End Class
