<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectMap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectMap))
        Me.maplist = New System.Windows.Forms.ListBox()
        Me.enterb = New System.Windows.Forms.Button()
        Me.cancelb = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'maplist
        '
        Me.maplist.Dock = System.Windows.Forms.DockStyle.Top
        Me.maplist.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.maplist.FormattingEnabled = True
        Me.maplist.IntegralHeight = False
        Me.maplist.Location = New System.Drawing.Point(0, 0)
        Me.maplist.Name = "maplist"
        Me.maplist.Size = New System.Drawing.Size(215, 271)
        Me.maplist.TabIndex = 0
        '
        'enterb
        '
        Me.enterb.Dock = System.Windows.Forms.DockStyle.Left
        Me.enterb.Location = New System.Drawing.Point(0, 271)
        Me.enterb.Name = "enterb"
        Me.enterb.Size = New System.Drawing.Size(100, 28)
        Me.enterb.TabIndex = 1
        Me.enterb.Text = "決定"
        Me.enterb.UseVisualStyleBackColor = True
        '
        'cancelb
        '
        Me.cancelb.Dock = System.Windows.Forms.DockStyle.Right
        Me.cancelb.Location = New System.Drawing.Point(115, 271)
        Me.cancelb.Name = "cancelb"
        Me.cancelb.Size = New System.Drawing.Size(100, 28)
        Me.cancelb.TabIndex = 2
        Me.cancelb.Text = "取り消し"
        Me.cancelb.UseVisualStyleBackColor = True
        '
        'SelectMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(215, 299)
        Me.Controls.Add(Me.cancelb)
        Me.Controls.Add(Me.enterb)
        Me.Controls.Add(Me.maplist)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectMap"
        Me.Text = "マップ選択"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents maplist As System.Windows.Forms.ListBox
    Friend WithEvents enterb As System.Windows.Forms.Button
    Friend WithEvents cancelb As System.Windows.Forms.Button
End Class
