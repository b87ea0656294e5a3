<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HatchCount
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
    Me.ComboBox1 = New System.Windows.Forms.ComboBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.TextBox3 = New System.Windows.Forms.TextBox
    Me.Label5 = New System.Windows.Forms.Label
    Me.TextBox4 = New System.Windows.Forms.TextBox
    Me.Label6 = New System.Windows.Forms.Label
    Me.TextBox5 = New System.Windows.Forms.TextBox
    Me.Label7 = New System.Windows.Forms.Label
    Me.TextBox6 = New System.Windows.Forms.TextBox
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.CheckBox2 = New System.Windows.Forms.CheckBox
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
    Me.Label1.Text = "苗木名称："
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
    Me.Label2.Text = "文字样式："
    '
    'ComboBox1
    '
    Me.ComboBox1.Location = New System.Drawing.Point(110, 50)
    Me.ComboBox1.Name = "ComboBox1"
    Me.ComboBox1.Size = New System.Drawing.Size(150, 20)
    Me.ComboBox1.TabIndex = 1
    Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.BackColor = System.Drawing.Color.Transparent
    Me.Label3.Location = New System.Drawing.Point(20, 83)
    Me.Label3.Name = "Label3"
    Me.Label3.Text = "文字高度："
    '
    'TextBox2
    '
    Me.TextBox2.Location = New System.Drawing.Point(110, 80)
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.Size = New System.Drawing.Size(150, 20)
    Me.TextBox2.TabIndex = 2
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.BackColor = System.Drawing.Color.Transparent
    Me.Label4.Location = New System.Drawing.Point(20, 113)
    Me.Label4.Name = "Label4"
    Me.Label4.Text = "单元宽度："
    '
    'TextBox3
    '
    Me.TextBox3.Location = New System.Drawing.Point(110, 110)
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.Size = New System.Drawing.Size(150, 20)
    Me.TextBox3.TabIndex = 3
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.BackColor = System.Drawing.Color.Transparent
    Me.Label5.Location = New System.Drawing.Point(20, 143)
    Me.Label5.Name = "Label5"
    Me.Label5.Text = "单元高度："
    '
    'TextBox4
    '
    Me.TextBox4.Location = New System.Drawing.Point(110, 140)
    Me.TextBox4.Name = "TextBox4"
    Me.TextBox4.Size = New System.Drawing.Size(150, 20)
    Me.TextBox4.TabIndex = 4
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.BackColor = System.Drawing.Color.Transparent
    Me.Label6.Location = New System.Drawing.Point(20, 173)
    Me.Label6.Name = "Label6"
    Me.Label6.Text = "文字角度："
    '
    'TextBox5
    '
    Me.TextBox5.Location = New System.Drawing.Point(110, 170)
    Me.TextBox5.Name = "TextBox5"
    Me.TextBox5.Size = New System.Drawing.Size(150, 20)
    Me.TextBox5.TabIndex = 5
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.BackColor = System.Drawing.Color.Transparent
    Me.Label7.Location = New System.Drawing.Point(20, 203)
    Me.Label7.Name = "Label7"
    Me.Label7.Text = "密度说明："
    '
    'TextBox6
    '
    Me.TextBox6.Location = New System.Drawing.Point(110, 200)
    Me.TextBox6.Name = "TextBox6"
    Me.TextBox6.Size = New System.Drawing.Size(150, 20)
    Me.TextBox6.TabIndex = 6
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
    Me.CheckBox1.Location = New System.Drawing.Point(110, 230)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.TabIndex = 7
    Me.CheckBox1.Text = "标注在区域内"
    '
    'CheckBox2
    '
    Me.CheckBox2.AutoSize = True
    Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
    Me.CheckBox2.Location = New System.Drawing.Point(110, 260)
    Me.CheckBox2.Name = "CheckBox2"
    Me.CheckBox2.TabIndex = 8
    Me.CheckBox2.Text = "按面积统计(m²)"
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(60, 300)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(70, 25)
    Me.Button1.TabIndex = 9
    Me.Button1.Text = "确定"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button2.Location = New System.Drawing.Point(150, 300)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(70, 25)
    Me.Button2.TabIndex = 10
    Me.Button2.Text = "取消"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'HatchCount
    '
    Me.AcceptButton = Me.Button1
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = My.Resources.Resources.苗区标注
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.CancelButton = Me.Button2
    Me.ClientSize = New System.Drawing.Size(290, 340)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.CheckBox2)
    Me.Controls.Add(Me.CheckBox1)
    Me.Controls.Add(Me.TextBox6)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.TextBox5)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.TextBox4)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.TextBox3)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.TextBox2)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.ComboBox1)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "HatchCount"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "苗区标注"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
