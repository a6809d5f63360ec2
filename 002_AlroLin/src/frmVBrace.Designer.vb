<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVBrace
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.dgvVBraceList = New System.Windows.Forms.DataGridView()
        Me.txtColumnInfo = New System.Windows.Forms.TextBox()
        Me.cmbColumnLoc = New System.Windows.Forms.ComboBox()
        Me.btnOneDelete = New System.Windows.Forms.Button()
        Me.btnAllDelete = New System.Windows.Forms.Button()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        Me.btnPrint = New System.Windows.Forms.Button()
        CType(Me.dgvVBraceList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(975, 586)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 20)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(894, 586)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 20)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'dgvVBraceList
        '
        Me.dgvVBraceList.AllowUserToResizeColumns = False
        Me.dgvVBraceList.AllowUserToResizeRows = False
        Me.dgvVBraceList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvVBraceList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvVBraceList.Location = New System.Drawing.Point(12, 12)
        Me.dgvVBraceList.Name = "dgvVBraceList"
        Me.dgvVBraceList.RowTemplate.Height = 21
        Me.dgvVBraceList.Size = New System.Drawing.Size(1040, 457)
        Me.dgvVBraceList.TabIndex = 25
        '
        'txtColumnInfo
        '
        Me.txtColumnInfo.Location = New System.Drawing.Point(213, 587)
        Me.txtColumnInfo.Name = "txtColumnInfo"
        Me.txtColumnInfo.Size = New System.Drawing.Size(100, 19)
        Me.txtColumnInfo.TabIndex = 85
        '
        'cmbColumnLoc
        '
        Me.cmbColumnLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColumnLoc.FormattingEnabled = True
        Me.cmbColumnLoc.Location = New System.Drawing.Point(341, 587)
        Me.cmbColumnLoc.Name = "cmbColumnLoc"
        Me.cmbColumnLoc.Size = New System.Drawing.Size(121, 20)
        Me.cmbColumnLoc.TabIndex = 86
        '
        'btnOneDelete
        '
        Me.btnOneDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOneDelete.Location = New System.Drawing.Point(12, 587)
        Me.btnOneDelete.Name = "btnOneDelete"
        Me.btnOneDelete.Size = New System.Drawing.Size(77, 20)
        Me.btnOneDelete.TabIndex = 23
        Me.btnOneDelete.Text = "一行削除"
        Me.btnOneDelete.UseVisualStyleBackColor = True
        '
        'btnAllDelete
        '
        Me.btnAllDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAllDelete.Location = New System.Drawing.Point(95, 587)
        Me.btnAllDelete.Name = "btnAllDelete"
        Me.btnAllDelete.Size = New System.Drawing.Size(77, 20)
        Me.btnAllDelete.TabIndex = 23
        Me.btnAllDelete.Text = "全て削除"
        Me.btnAllDelete.UseVisualStyleBackColor = True
        '
        'txtInfo
        '
        Me.txtInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInfo.Enabled = False
        Me.txtInfo.Location = New System.Drawing.Point(12, 475)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.Size = New System.Drawing.Size(1040, 105)
        Me.txtInfo.TabIndex = 87
        Me.txtInfo.TabStop = False
        Me.txtInfo.Text = "ダブルクリックでデータ入力" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "鉛直耐力用アンカーボルト：NAB700 42mm(548.8kN)"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(749, 586)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(77, 20)
        Me.btnPrint.TabIndex = 23
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'frmVBrace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1064, 618)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.cmbColumnLoc)
        Me.Controls.Add(Me.txtColumnInfo)
        Me.Controls.Add(Me.dgvVBraceList)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAllDelete)
        Me.Controls.Add(Me.btnOneDelete)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmVBrace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vブレース交点工法"
        CType(Me.dgvVBraceList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents dgvVBraceList As System.Windows.Forms.DataGridView
    Friend WithEvents txtColumnInfo As System.Windows.Forms.TextBox
    Friend WithEvents cmbColumnLoc As System.Windows.Forms.ComboBox
    Friend WithEvents btnOneDelete As System.Windows.Forms.Button
    Friend WithEvents btnAllDelete As System.Windows.Forms.Button
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
End Class
