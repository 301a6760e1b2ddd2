<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MapList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MapList))
        Me.killmap = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mapslist = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'killmap
        '
        Me.killmap.Location = New System.Drawing.Point(92, 224)
        Me.killmap.Name = "killmap"
        Me.killmap.Size = New System.Drawing.Size(75, 23)
        Me.killmap.TabIndex = 2
        Me.killmap.Text = "シート削除"
        Me.killmap.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 224)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "シート追加"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "選択中の項目を編集中"
        '
        'mapslist
        '
        Me.mapslist.Dock = System.Windows.Forms.DockStyle.Top
        Me.mapslist.FormattingEnabled = True
        Me.mapslist.IntegralHeight = False
        Me.mapslist.ItemHeight = 12
        Me.mapslist.Location = New System.Drawing.Point(0, 12)
        Me.mapslist.Name = "mapslist"
        Me.mapslist.Size = New System.Drawing.Size(179, 206)
        Me.mapslist.TabIndex = 5
        '
        'MapList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(179, 252)
        Me.Controls.Add(Me.mapslist)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.killmap)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MapList"
        Me.Text = "シートリスト"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents killmap As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mapslist As System.Windows.Forms.ListBox
End Class
