<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeyLabelList
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvLabelX = New System.Windows.Forms.DataGridView()
        Me.dgvLabelY = New System.Windows.Forms.DataGridView()
        CType(Me.dgvLabelX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLabelY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(168, 375)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 23)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(251, 375)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X方向"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y方向"
        '
        'dgvLabelX
        '
        Me.dgvLabelX.AllowUserToAddRows = False
        Me.dgvLabelX.AllowUserToDeleteRows = False
        Me.dgvLabelX.AllowUserToResizeRows = False
        Me.dgvLabelX.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLabelX.Location = New System.Drawing.Point(12, 26)
        Me.dgvLabelX.Name = "dgvLabelX"
        Me.dgvLabelX.RowHeadersVisible = False
        Me.dgvLabelX.RowTemplate.Height = 21
        Me.dgvLabelX.Size = New System.Drawing.Size(152, 340)
        Me.dgvLabelX.TabIndex = 1
        '
        'dgvLabelY
        '
        Me.dgvLabelY.AllowUserToAddRows = False
        Me.dgvLabelY.AllowUserToDeleteRows = False
        Me.dgvLabelY.AllowUserToResizeRows = False
        Me.dgvLabelY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLabelY.Location = New System.Drawing.Point(176, 26)
        Me.dgvLabelY.Name = "dgvLabelY"
        Me.dgvLabelY.RowHeadersVisible = False
        Me.dgvLabelY.RowTemplate.Height = 21
        Me.dgvLabelY.Size = New System.Drawing.Size(152, 340)
        Me.dgvLabelY.TabIndex = 3
        '
        'frmKeyLabelList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(340, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.dgvLabelY)
        Me.Controls.Add(Me.dgvLabelX)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKeyLabelList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "通り記号リスト"
        CType(Me.dgvLabelX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLabelY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dgvLabelX As System.Windows.Forms.DataGridView
    Friend WithEvents dgvLabelY As System.Windows.Forms.DataGridView
End Class
