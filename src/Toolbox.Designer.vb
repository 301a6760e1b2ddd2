<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Toolbox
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LToolBox = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RToolBox = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "左クリック"
        '
        'LToolBox
        '
        Me.LToolBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LToolBox.FormattingEnabled = True
        Me.LToolBox.Items.AddRange(New Object() {"1タイル", "ブロック"})
        Me.LToolBox.Location = New System.Drawing.Point(8, 19)
        Me.LToolBox.Name = "LToolBox"
        Me.LToolBox.Size = New System.Drawing.Size(100, 20)
        Me.LToolBox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "右クリック"
        '
        'RToolBox
        '
        Me.RToolBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RToolBox.FormattingEnabled = True
        Me.RToolBox.Items.AddRange(New Object() {"1タイル", "ブロック"})
        Me.RToolBox.Location = New System.Drawing.Point(8, 59)
        Me.RToolBox.Name = "RToolBox"
        Me.RToolBox.Size = New System.Drawing.Size(100, 20)
        Me.RToolBox.TabIndex = 4
        '
        'Toolbox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(114, 85)
        Me.Controls.Add(Me.RToolBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LToolBox)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Toolbox"
        Me.Text = "ツールボックス"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LToolBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RToolBox As System.Windows.Forms.ComboBox
End Class
