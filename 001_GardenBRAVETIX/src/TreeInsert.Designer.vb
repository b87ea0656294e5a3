<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeInsert
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.Label1 = New System.Windows.Forms.Label
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.TextBox3 = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.TextBox5 = New System.Windows.Forms.TextBox
    Me.Label5 = New System.Windows.Forms.Label
    Me.TextBox6 = New System.Windows.Forms.TextBox
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.Button1 = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Location = New System.Drawing.Point(20, 23)
    Me.Label1.Name = "Label1"
    Me.Label1.Text = "图块文件："
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(110, 20)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(150, 20)
    Me.TextBox1.TabIndex = 0
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Location = New System.Drawing.Point(20, 53)
    Me.Label2.Name = "Label2"
    Me.Label2.Text = "布种数量："
    '
    'TextBox2
    '
    Me.TextBox2.Location = New System.Drawing.Point(110, 50)
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Size = New System.Drawing.Size(150, 20)
    Me.TextBox2.TabIndex = 1
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Location = New System.Drawing.Point(20, 83)
    Me.Label3.Name = "Label3"
    Me.Label3.Text = "块比例："
    '
    'TextBox3
    '
    Me.TextBox3.Location = New System.Drawing.Point(110, 80)
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Size = New System.Drawing.Size(150, 20)
    Me.TextBox3.TabIndex = 2
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.Transparent
    Me.Label4.Location = New System.Drawing.Point(20, 113)
    Me.Label4.Name = "Label4"
    Me.Label4.Text = "单元宽度："
    '
    'TextBox5
    '
    Me.TextBox5.Location = New System.Drawing.Point(110, 110)
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Size = New System.Drawing.Size(150, 20)
    Me.TextBox5.TabIndex = 3
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.Color.Transparent
    Me.Label5.Location = New System.Drawing.Point(20, 143)
    Me.Label5.Name = "Label5"
    Me.Label5.Text = "单元高度："
    '
    'TextBox6
    '
    Me.TextBox6.Location = New System.Drawing.Point(110, 140)
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Size = New System.Drawing.Size(150, 20)
    Me.TextBox6.TabIndex = 4
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
    Me.CheckBox1.Location = New System.Drawing.Point(110, 170)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.TabIndex = 5
    Me.CheckBox1.Text = "插入后炸开"
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(60, 210)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(70, 25)
    Me.Button1.TabIndex = 6
    Me.Button1.Text = "确定"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button2.Location = New System.Drawing.Point(150, 210)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(70, 25)
    Me.Button2.TabIndex = 7
    Me.Button2.Text = "取消"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'TreeInsert
    '
    Me.AcceptButton = Me.Button1
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = My.Resources.Resources.随机布种
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.CancelButton = Me.Button2
    Me.ClientSize = New System.Drawing.Size(290, 250)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.CheckBox1)
    Me.Controls.Add(Me.TextBox6)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.TextBox5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.TextBox3)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.TextBox2)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "TreeInsert"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "随机布种"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
