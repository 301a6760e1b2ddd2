<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.Xbar = New System.Windows.Forms.HScrollBar()
        Me.Ybar = New System.Windows.Forms.VScrollBar()
        Me.myMenu = New System.Windows.Forms.MenuStrip()
        Me.Menu_Start = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Load = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Recent = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_add = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Kill = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_del = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_GO = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_List = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Tile = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_tool = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_Zero = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Size = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Ver = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_TileNum = New System.Windows.Forms.ToolStripTextBox()
        Me.ExeOpen = New System.Windows.Forms.OpenFileDialog()
        Me.Area = New System.Windows.Forms.PictureBox()
        Me.ジーシーコレクトToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.myMenu.SuspendLayout()
        CType(Me.Area, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Xbar
        '
        Me.Xbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Xbar.LargeChange = 2
        Me.Xbar.Location = New System.Drawing.Point(0, 450)
        Me.Xbar.Maximum = 10
        Me.Xbar.Name = "Xbar"
        Me.Xbar.Size = New System.Drawing.Size(668, 17)
        Me.Xbar.TabIndex = 2
        '
        'Ybar
        '
        Me.Ybar.Dock = System.Windows.Forms.DockStyle.Right
        Me.Ybar.LargeChange = 2
        Me.Ybar.Location = New System.Drawing.Point(651, 26)
        Me.Ybar.Maximum = 10
        Me.Ybar.Name = "Ybar"
        Me.Ybar.Size = New System.Drawing.Size(17, 424)
        Me.Ybar.TabIndex = 4
        '
        'myMenu
        '
        Me.myMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Start, Me.Menu_Edit, Me.Menu_Help, Me.Menu_TileNum})
        Me.myMenu.Location = New System.Drawing.Point(0, 0)
        Me.myMenu.Name = "myMenu"
        Me.myMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.myMenu.Size = New System.Drawing.Size(668, 26)
        Me.myMenu.TabIndex = 5
        Me.myMenu.Text = "MenuStrip1"
        '
        'Menu_Start
        '
        Me.Menu_Start.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Load, Me.Menu_Recent, Me.Menu_Close, Me.ToolStripMenuItem1, Me.Menu_add, Me.Menu_Kill, Me.Menu_del, Me.ToolStripMenuItem2, Me.Menu_GO})
        Me.Menu_Start.Name = "Menu_Start"
        Me.Menu_Start.Size = New System.Drawing.Size(68, 22)
        Me.Menu_Start.Text = "スタート"
        '
        'Menu_Load
        '
        Me.Menu_Load.Name = "Menu_Load"
        Me.Menu_Load.Size = New System.Drawing.Size(148, 22)
        Me.Menu_Load.Text = "ロード"
        '
        'Menu_Recent
        '
        Me.Menu_Recent.Name = "Menu_Recent"
        Me.Menu_Recent.Size = New System.Drawing.Size(148, 22)
        Me.Menu_Recent.Text = "最近のロード"
        '
        'Menu_Close
        '
        Me.Menu_Close.Name = "Menu_Close"
        Me.Menu_Close.Size = New System.Drawing.Size(148, 22)
        Me.Menu_Close.Text = "クローズ"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(145, 6)
        '
        'Menu_add
        '
        Me.Menu_add.Name = "Menu_add"
        Me.Menu_add.Size = New System.Drawing.Size(148, 22)
        Me.Menu_add.Text = "シート追加"
        '
        'Menu_Kill
        '
        Me.Menu_Kill.Name = "Menu_Kill"
        Me.Menu_Kill.Size = New System.Drawing.Size(148, 22)
        Me.Menu_Kill.Text = "シートクリア"
        '
        'Menu_del
        '
        Me.Menu_del.Name = "Menu_del"
        Me.Menu_del.Size = New System.Drawing.Size(148, 22)
        Me.Menu_del.Text = "全シート削除"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(145, 6)
        '
        'Menu_GO
        '
        Me.Menu_GO.Name = "Menu_GO"
        Me.Menu_GO.Size = New System.Drawing.Size(148, 22)
        Me.Menu_GO.Text = "出力"
        '
        'Menu_Edit
        '
        Me.Menu_Edit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_List, Me.Menu_Tile, Me.Menu_tool, Me.ToolStripMenuItem3, Me.Menu_Zero, Me.Menu_Size})
        Me.Menu_Edit.Name = "Menu_Edit"
        Me.Menu_Edit.Size = New System.Drawing.Size(80, 22)
        Me.Menu_Edit.Text = "エディット"
        '
        'Menu_List
        '
        Me.Menu_List.Name = "Menu_List"
        Me.Menu_List.Size = New System.Drawing.Size(160, 22)
        Me.Menu_List.Text = "シートリスト"
        '
        'Menu_Tile
        '
        Me.Menu_Tile.Name = "Menu_Tile"
        Me.Menu_Tile.Size = New System.Drawing.Size(160, 22)
        Me.Menu_Tile.Text = "タイルセット"
        '
        'Menu_tool
        '
        Me.Menu_tool.Name = "Menu_tool"
        Me.Menu_tool.Size = New System.Drawing.Size(160, 22)
        Me.Menu_tool.Text = "ツールボックス"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(157, 6)
        '
        'Menu_Zero
        '
        Me.Menu_Zero.Name = "Menu_Zero"
        Me.Menu_Zero.Size = New System.Drawing.Size(160, 22)
        Me.Menu_Zero.Text = "自動ゼロタイル"
        '
        'Menu_Size
        '
        Me.Menu_Size.Name = "Menu_Size"
        Me.Menu_Size.Size = New System.Drawing.Size(160, 22)
        Me.Menu_Size.Text = "タイルサイズ"
        '
        'Menu_Help
        '
        Me.Menu_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Ver, Me.ジーシーコレクトToolStripMenuItem})
        Me.Menu_Help.Name = "Menu_Help"
        Me.Menu_Help.Size = New System.Drawing.Size(56, 22)
        Me.Menu_Help.Text = "その他"
        '
        'Menu_Ver
        '
        Me.Menu_Ver.Name = "Menu_Ver"
        Me.Menu_Ver.Size = New System.Drawing.Size(172, 22)
        Me.Menu_Ver.Text = "ヴァージョン"
        '
        'Menu_TileNum
        '
        Me.Menu_TileNum.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.Menu_TileNum.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Menu_TileNum.Name = "Menu_TileNum"
        Me.Menu_TileNum.ReadOnly = True
        Me.Menu_TileNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Menu_TileNum.Size = New System.Drawing.Size(120, 22)
        Me.Menu_TileNum.Text = "残りタイル："
        '
        'ExeOpen
        '
        Me.ExeOpen.DefaultExt = "exe"
        Me.ExeOpen.FileName = "OpenFileDialog1"
        Me.ExeOpen.Filter = "洞窟物語実行ファイル(*.exe)|*.exe|Doukutsu.exe|Doukutsu.exe"
        Me.ExeOpen.Title = "EXEを開く"
        '
        'Area
        '
        Me.Area.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Area.Cursor = System.Windows.Forms.Cursors.Cross
        Me.Area.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Area.Location = New System.Drawing.Point(0, 26)
        Me.Area.Name = "Area"
        Me.Area.Size = New System.Drawing.Size(651, 424)
        Me.Area.TabIndex = 6
        Me.Area.TabStop = False
        '
        'ジーシーコレクトToolStripMenuItem
        '
        Me.ジーシーコレクトToolStripMenuItem.Name = "ジーシーコレクトToolStripMenuItem"
        Me.ジーシーコレクトToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ジーシーコレクトToolStripMenuItem.Text = "ジーシーコレクト"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 467)
        Me.Controls.Add(Me.Area)
        Me.Controls.Add(Me.Ybar)
        Me.Controls.Add(Me.Xbar)
        Me.Controls.Add(Me.myMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.myMenu
        Me.Name = "Main"
        Me.Text = "こーどせいせいき"
        Me.myMenu.ResumeLayout(False)
        Me.myMenu.PerformLayout()
        CType(Me.Area, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Xbar As System.Windows.Forms.HScrollBar
    Friend WithEvents Ybar As System.Windows.Forms.VScrollBar
    Friend WithEvents myMenu As System.Windows.Forms.MenuStrip
    Friend WithEvents Menu_Start As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Load As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Close As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_GO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExeOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Menu_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_List As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Tile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Area As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_Recent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_add As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Kill As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_del As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Zero As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_Size As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_tool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_Ver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_TileNum As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ジーシーコレクトToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
