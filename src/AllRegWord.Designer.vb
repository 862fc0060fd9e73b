<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AllRegWord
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AllRegWord))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.インポートToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.エクスポートToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.テキスト出力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.登録ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.削除ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.すべて選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LboxGrid1 = New lightbox.LboxGrid()
        Me.MenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.LboxGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(402, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.インポートToolStripMenuItem, Me.エクスポートToolStripMenuItem1, Me.ToolStripSeparator1, Me.閉じるToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル"
        '
        'インポートToolStripMenuItem
        '
        Me.インポートToolStripMenuItem.Name = "インポートToolStripMenuItem"
        Me.インポートToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.インポートToolStripMenuItem.Text = "インポート"
        '
        'エクスポートToolStripMenuItem1
        '
        Me.エクスポートToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.テキスト出力ToolStripMenuItem})
        Me.エクスポートToolStripMenuItem1.Name = "エクスポートToolStripMenuItem1"
        Me.エクスポートToolStripMenuItem1.Size = New System.Drawing.Size(133, 22)
        Me.エクスポートToolStripMenuItem1.Text = "エクスポート"
        '
        'テキスト出力ToolStripMenuItem
        '
        Me.テキスト出力ToolStripMenuItem.Name = "テキスト出力ToolStripMenuItem"
        Me.テキスト出力ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.テキスト出力ToolStripMenuItem.Text = "テキスト出力"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(130, 6)
        '
        '閉じるToolStripMenuItem
        '
        Me.閉じるToolStripMenuItem.Name = "閉じるToolStripMenuItem"
        Me.閉じるToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.閉じるToolStripMenuItem.Text = "閉じる"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.登録ToolStripMenuItem, Me.ToolStripSeparator2, Me.削除ToolStripMenuItem1, Me.ToolStripSeparator3, Me.すべて選択ToolStripMenuItem})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.編集ToolStripMenuItem.Text = "編集"
        '
        '登録ToolStripMenuItem
        '
        Me.登録ToolStripMenuItem.Name = "登録ToolStripMenuItem"
        Me.登録ToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.登録ToolStripMenuItem.Text = "登録"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(126, 6)
        '
        '削除ToolStripMenuItem1
        '
        Me.削除ToolStripMenuItem1.Name = "削除ToolStripMenuItem1"
        Me.削除ToolStripMenuItem1.Size = New System.Drawing.Size(129, 22)
        Me.削除ToolStripMenuItem1.Text = "削除"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(126, 6)
        '
        'すべて選択ToolStripMenuItem
        '
        Me.すべて選択ToolStripMenuItem.Name = "すべて選択ToolStripMenuItem"
        Me.すべて選択ToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.すべて選択ToolStripMenuItem.Text = "すべて選択"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LboxGrid1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(402, 323)
        Me.Panel1.TabIndex = 3
        '
        'LboxGrid1
        '
        Me.LboxGrid1.AllowUserToAddRows = False
        Me.LboxGrid1.AllowUserToDeleteRows = False
        Me.LboxGrid1.AllowUserToOrderColumns = True
        Me.LboxGrid1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.LboxGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LboxGrid1.DbDatabase = Nothing
        Me.LboxGrid1.DbDriver = Nothing
        Me.LboxGrid1.DbPassword = Nothing
        Me.LboxGrid1.DbServer = Nothing
        Me.LboxGrid1.DbUser = Nothing
        Me.LboxGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LboxGrid1.Location = New System.Drawing.Point(0, 0)
        Me.LboxGrid1.MultiSelect = False
        Me.LboxGrid1.Name = "LboxGrid1"
        Me.LboxGrid1.ReadOnly = True
        Me.LboxGrid1.RowTemplate.Height = 21
        Me.LboxGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LboxGrid1.Size = New System.Drawing.Size(402, 323)
        Me.LboxGrid1.SizeBottom = 0
        Me.LboxGrid1.SizeLeft = 0
        Me.LboxGrid1.SizeRight = 0
        Me.LboxGrid1.SizeTop = 0
        Me.LboxGrid1.TabIndex = 2
        Me.LboxGrid1.UseParentFitForm = Nothing
        '
        'AllRegWord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 347)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AllRegWord"
        Me.Text = "登録単語一覧"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.LboxGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LboxGrid1 As lightbox.LboxGrid
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents インポートToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 削除ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents エクスポートToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents テキスト出力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 登録ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents すべて選択ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
