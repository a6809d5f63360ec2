<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlaunchMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmlaunchMain))
        Me.btnExit = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.btnManualP = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpVersion = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpManualP2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelpUpdateHistry = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnHelpExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblURLInfomation = New System.Windows.Forms.Label
        Me.btnStartP2 = New System.Windows.Forms.Button
        Me.pictNews = New System.Windows.Forms.PictureBox
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pictNews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(461, 395)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(101, 26)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "終了"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.Location = New System.Drawing.Point(105, 315)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(457, 71)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "NCベースP 柱脚検定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "赤1・赤2・青コンパチブル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "RC柱としての耐力の確保" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "アンカーボルトの定着耐力の確保" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'btnManualP
        '
        Me.btnManualP.Location = New System.Drawing.Point(461, 340)
        Me.btnManualP.Name = "btnManualP"
        Me.btnManualP.Size = New System.Drawing.Size(88, 20)
        Me.btnManualP.TabIndex = 4
        Me.btnManualP.Text = "マニュアル"
        Me.btnManualP.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(576, 24)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpVersion, Me.mnuHelpManualP2, Me.mnuHelpUpdateHistry, Me.ToolStripSeparator1, Me.btnHelpExit})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(65, 20)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpVersion
        '
        Me.mnuHelpVersion.Name = "mnuHelpVersion"
        Me.mnuHelpVersion.Size = New System.Drawing.Size(166, 22)
        Me.mnuHelpVersion.Text = "バージョン情報(&V)"
        '
        'mnuHelpManualP2
        '
        Me.mnuHelpManualP2.Name = "mnuHelpManualP2"
        Me.mnuHelpManualP2.Size = New System.Drawing.Size(166, 22)
        Me.mnuHelpManualP2.Text = "マニュアル(&M)"
        '
        'mnuHelpUpdateHistry
        '
        Me.mnuHelpUpdateHistry.Name = "mnuHelpUpdateHistry"
        Me.mnuHelpUpdateHistry.Size = New System.Drawing.Size(166, 22)
        Me.mnuHelpUpdateHistry.Text = "アップデート履歴(&H)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(163, 6)
        '
        'btnHelpExit
        '
        Me.btnHelpExit.Name = "btnHelpExit"
        Me.btnHelpExit.Size = New System.Drawing.Size(166, 22)
        Me.btnHelpExit.Text = "終了(&X)"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 395)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "URL:"
        '
        'lblURLInfomation
        '
        Me.lblURLInfomation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblURLInfomation.AutoSize = True
        Me.lblURLInfomation.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblURLInfomation.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblURLInfomation.ForeColor = System.Drawing.Color.Blue
        Me.lblURLInfomation.Location = New System.Drawing.Point(52, 395)
        Me.lblURLInfomation.Name = "lblURLInfomation"
        Me.lblURLInfomation.Size = New System.Drawing.Size(39, 12)
        Me.lblURLInfomation.TabIndex = 7
        Me.lblURLInfomation.Text = "http://"
        '
        'btnStartP2
        '
        Me.btnStartP2.AutoSize = True
        Me.btnStartP2.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartP2.Image = CType(resources.GetObject("btnStartP2.Image"), System.Drawing.Image)
        Me.btnStartP2.Location = New System.Drawing.Point(19, 315)
        Me.btnStartP2.Name = "btnStartP2"
        Me.btnStartP2.Size = New System.Drawing.Size(70, 71)
        Me.btnStartP2.TabIndex = 8
        Me.btnStartP2.UseVisualStyleBackColor = False
        '
        'pictNews
        '
        Me.pictNews.Image = CType(resources.GetObject("pictNews.Image"), System.Drawing.Image)
        Me.pictNews.Location = New System.Drawing.Point(12, 27)
        Me.pictNews.Name = "pictNews"
        Me.pictNews.Size = New System.Drawing.Size(550, 273)
        Me.pictNews.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pictNews.TabIndex = 13
        Me.pictNews.TabStop = False
        '
        'frmlaunchMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 428)
        Me.ControlBox = False
        Me.Controls.Add(Me.pictNews)
        Me.Controls.Add(Me.btnStartP2)
        Me.Controls.Add(Me.lblURLInfomation)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnManualP)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmlaunchMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NCベースP3柱脚検定"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pictNews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnManualP As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManualP2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpUpdateHistry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelpExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblURLInfomation As System.Windows.Forms.Label
    Public WithEvents btnStartP2 As System.Windows.Forms.Button
    Friend WithEvents pictNews As System.Windows.Forms.PictureBox
End Class
