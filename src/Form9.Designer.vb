<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form9
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.この付箋を閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.フォントの変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.内容の変更ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.最前面に表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.最背面に表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.タイマーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-30, -87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-30, -114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-30, -139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!)
        Me.Label1.Location = New System.Drawing.Point(26, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(195, 132)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Label1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.この付箋を閉じるToolStripMenuItem, Me.フォントの変更ToolStripMenuItem, Me.内容の変更ToolStripMenuItem, Me.ToolStripMenuItem1, Me.最前面に表示ToolStripMenuItem, Me.最背面に表示ToolStripMenuItem, Me.ToolStripMenuItem2, Me.タイマーToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(173, 148)
        '
        'この付箋を閉じるToolStripMenuItem
        '
        Me.この付箋を閉じるToolStripMenuItem.Name = "この付箋を閉じるToolStripMenuItem"
        Me.この付箋を閉じるToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.この付箋を閉じるToolStripMenuItem.Text = "この付箋をはがす"
        '
        'フォントの変更ToolStripMenuItem
        '
        Me.フォントの変更ToolStripMenuItem.Name = "フォントの変更ToolStripMenuItem"
        Me.フォントの変更ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.フォントの変更ToolStripMenuItem.Text = "フォントの変更"
        '
        '内容の変更ToolStripMenuItem
        '
        Me.内容の変更ToolStripMenuItem.Name = "内容の変更ToolStripMenuItem"
        Me.内容の変更ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.内容の変更ToolStripMenuItem.Text = "内容の変更"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(169, 6)
        '
        '最前面に表示ToolStripMenuItem
        '
        Me.最前面に表示ToolStripMenuItem.Name = "最前面に表示ToolStripMenuItem"
        Me.最前面に表示ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.最前面に表示ToolStripMenuItem.Text = "最前面に表示"
        '
        '最背面に表示ToolStripMenuItem
        '
        Me.最背面に表示ToolStripMenuItem.Name = "最背面に表示ToolStripMenuItem"
        Me.最背面に表示ToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.最背面に表示ToolStripMenuItem.Text = "最背面に表示"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(169, 6)
        '
        'タイマーToolStripMenuItem
        '
        Me.タイマーToolStripMenuItem.Name = "タイマーToolStripMenuItem"
        Me.タイマーToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.タイマーToolStripMenuItem.Text = "タイマー"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(211, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 12)
        Me.Label6.TabIndex = 15
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(211, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 12)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 10000
        '
        'Form9
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources._051
        Me.ClientSize = New System.Drawing.Size(250, 180)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form9"
        Me.Opacity = 0.85R
        Me.ShowInTaskbar = False
        Me.Text = "Form9"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents この付箋を閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents フォントの変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 内容の変更ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents 最前面に表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最背面に表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents タイマーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
