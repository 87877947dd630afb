<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form7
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form7))
        Me.ButtonUp = New System.Windows.Forms.Button()
        Me.ButtonDown = New System.Windows.Forms.Button()
        Me.LabelUp = New System.Windows.Forms.Label()
        Me.LabelDown = New System.Windows.Forms.Label()
        Me.ButtonEmpty = New System.Windows.Forms.Button()
        Me.LabelEmpty = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelDown2 = New System.Windows.Forms.Label()
        Me.ButtonDown2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ButtonUp
        '
        Me.ButtonUp.Location = New System.Drawing.Point(284, 15)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(61, 28)
        Me.ButtonUp.TabIndex = 0
        Me.ButtonUp.TabStop = False
        Me.ButtonUp.Text = "更改"
        Me.ButtonUp.UseVisualStyleBackColor = True
        '
        'ButtonDown
        '
        Me.ButtonDown.Location = New System.Drawing.Point(284, 54)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(61, 28)
        Me.ButtonDown.TabIndex = 1
        Me.ButtonDown.TabStop = False
        Me.ButtonDown.Text = "更改"
        Me.ButtonDown.UseVisualStyleBackColor = True
        '
        'LabelUp
        '
        Me.LabelUp.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelUp.Location = New System.Drawing.Point(145, 16)
        Me.LabelUp.Name = "LabelUp"
        Me.LabelUp.Size = New System.Drawing.Size(133, 22)
        Me.LabelUp.TabIndex = 44
        Me.LabelUp.Text = "UP"
        Me.LabelUp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelDown
        '
        Me.LabelDown.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelDown.Location = New System.Drawing.Point(145, 55)
        Me.LabelDown.Name = "LabelDown"
        Me.LabelDown.Size = New System.Drawing.Size(133, 22)
        Me.LabelDown.TabIndex = 45
        Me.LabelDown.Text = "Down"
        Me.LabelDown.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonEmpty
        '
        Me.ButtonEmpty.Location = New System.Drawing.Point(284, 131)
        Me.ButtonEmpty.Name = "ButtonEmpty"
        Me.ButtonEmpty.Size = New System.Drawing.Size(61, 28)
        Me.ButtonEmpty.TabIndex = 46
        Me.ButtonEmpty.TabStop = False
        Me.ButtonEmpty.Text = "更改"
        Me.ButtonEmpty.UseVisualStyleBackColor = True
        '
        'LabelEmpty
        '
        Me.LabelEmpty.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelEmpty.Location = New System.Drawing.Point(145, 132)
        Me.LabelEmpty.Name = "LabelEmpty"
        Me.LabelEmpty.Size = New System.Drawing.Size(133, 22)
        Me.LabelEmpty.TabIndex = 49
        Me.LabelEmpty.Text = "RControlKey"
        Me.LabelEmpty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 21)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "上一行字幕："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 21)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "清空(恢复)字幕："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 21)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "下一行字幕(1)："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 21)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "下一行字幕(2)："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelDown2
        '
        Me.LabelDown2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LabelDown2.Location = New System.Drawing.Point(145, 93)
        Me.LabelDown2.Name = "LabelDown2"
        Me.LabelDown2.Size = New System.Drawing.Size(133, 22)
        Me.LabelDown2.TabIndex = 54
        Me.LabelDown2.Text = "Space"
        Me.LabelDown2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonDown2
        '
        Me.ButtonDown2.Location = New System.Drawing.Point(284, 93)
        Me.ButtonDown2.Name = "ButtonDown2"
        Me.ButtonDown2.Size = New System.Drawing.Size(61, 28)
        Me.ButtonDown2.TabIndex = 53
        Me.ButtonDown2.TabStop = False
        Me.ButtonDown2.Text = "更改"
        Me.ButtonDown2.UseVisualStyleBackColor = True
        '
        'Form7
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(364, 178)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelDown2)
        Me.Controls.Add(Me.ButtonDown2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LabelEmpty)
        Me.Controls.Add(Me.ButtonEmpty)
        Me.Controls.Add(Me.LabelDown)
        Me.Controls.Add(Me.LabelUp)
        Me.Controls.Add(Me.ButtonDown)
        Me.Controls.Add(Me.ButtonUp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form7"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "快捷键更改"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents LabelUp As System.Windows.Forms.Label
    Friend WithEvents LabelDown As System.Windows.Forms.Label
    Friend WithEvents ButtonEmpty As System.Windows.Forms.Button
    Friend WithEvents LabelEmpty As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelDown2 As System.Windows.Forms.Label
    Friend WithEvents ButtonDown2 As System.Windows.Forms.Button
End Class
