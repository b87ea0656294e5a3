<Global.System.Runtime.InteropServices.ComVisible(False)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TreeCounts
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TreeCounts))
    Me.ListView1 = New System.Windows.Forms.ListView
    Me.Button2 = New System.Windows.Forms.Button
    Me.Button1 = New System.Windows.Forms.Button
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.Button7 = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'ListView1
    '
    Me.ListView1.AllowColumnReorder = True
    Me.ListView1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
    Me.ListView1.FullRowSelect = True
    Me.ListView1.GridLines = True
    Me.ListView1.Location = New System.Drawing.Point(12, 36)
    Me.ListView1.MultiSelect = False
    Me.ListView1.Name = "ListView1"
    Me.ListView1.Size = New System.Drawing.Size(325, 225)
    Me.ListView1.TabIndex = 7
    Me.ListView1.UseCompatibleStateImageBehavior = False
    Me.ListView1.View = System.Windows.Forms.View.Details
    '
    'Button2
    '
    Me.Button2.BackgroundImage = My.Resources.Resources.btn_11
    Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
    Me.Button2.Location = New System.Drawing.Point(183, 267)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(70, 25)
    Me.Button2.TabIndex = 6
    Me.Button2.UseVisualStyleBackColor = True
    '
    'Button1
    '
    Me.Button1.BackgroundImage = My.Resources.Resources.btn_16
    Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
    Me.Button1.Location = New System.Drawing.Point(107, 267)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(70, 25)
    Me.Button1.TabIndex = 8
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button7
    '
    Me.Button7.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
    Me.Button7.Location = New System.Drawing.Point(335, 0)
    Me.Button7.Name = "Button7"
    Me.Button7.Size = New System.Drawing.Size(23, 18)
    Me.Button7.TabIndex = 32
    Me.Button7.UseVisualStyleBackColor = True
    '
    'TreeCounts
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = My.Resources.Resources.苗量统计
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.ClientSize = New System.Drawing.Size(358, 297)
    Me.Controls.Add(Me.Button7)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.ListView1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "TreeCounts"
    Me.ShowIcon = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "园林设计工具V2.0"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ListView1 As System.Windows.Forms.ListView
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents Button7 As System.Windows.Forms.Button
End Class
