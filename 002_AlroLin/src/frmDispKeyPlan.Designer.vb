<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDispKeyPlan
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picKeyPlan = New System.Windows.Forms.PictureBox()
        Me.grpSelectObject = New System.Windows.Forms.GroupBox()
        Me.rdoNCBaseKeyPlan = New System.Windows.Forms.RadioButton()
        Me.rdoPillarKeyPlan = New System.Windows.Forms.RadioButton()
        Me.chkDispValue = New System.Windows.Forms.CheckBox()
        Me.chkDispCorT = New System.Windows.Forms.CheckBox()
        Me.chkDispList = New System.Windows.Forms.CheckBox()
        Me.btnHome = New System.Windows.Forms.Button()
        Me.btnZoomIn = New System.Windows.Forms.Button()
        Me.btnZoomOut = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.picKeyPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSelectObject.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.picKeyPlan)
        Me.Panel1.Location = New System.Drawing.Point(13, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(475, 520)
        Me.Panel1.TabIndex = 0
        '
        'picKeyPlan
        '
        Me.picKeyPlan.BackColor = System.Drawing.Color.White
        Me.picKeyPlan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picKeyPlan.Location = New System.Drawing.Point(0, 0)
        Me.picKeyPlan.Name = "picKeyPlan"
        Me.picKeyPlan.Size = New System.Drawing.Size(471, 516)
        Me.picKeyPlan.TabIndex = 0
        Me.picKeyPlan.TabStop = False
        '
        'grpSelectObject
        '
        Me.grpSelectObject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSelectObject.Controls.Add(Me.rdoNCBaseKeyPlan)
        Me.grpSelectObject.Controls.Add(Me.rdoPillarKeyPlan)
        Me.grpSelectObject.Controls.Add(Me.chkDispValue)
        Me.grpSelectObject.Controls.Add(Me.chkDispCorT)
        Me.grpSelectObject.Controls.Add(Me.chkDispList)
        Me.grpSelectObject.Location = New System.Drawing.Point(498, 12)
        Me.grpSelectObject.Name = "grpSelectObject"
        Me.grpSelectObject.Size = New System.Drawing.Size(180, 145)
        Me.grpSelectObject.TabIndex = 1
        Me.grpSelectObject.TabStop = False
        Me.grpSelectObject.Text = "【表示対象】"
        '
        'rdoNCBaseKeyPlan
        '
        Me.rdoNCBaseKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoNCBaseKeyPlan.Checked = True
        Me.rdoNCBaseKeyPlan.Location = New System.Drawing.Point(6, 15)
        Me.rdoNCBaseKeyPlan.Name = "rdoNCBaseKeyPlan"
        Me.rdoNCBaseKeyPlan.Size = New System.Drawing.Size(168, 21)
        Me.rdoNCBaseKeyPlan.TabIndex = 0
        Me.rdoNCBaseKeyPlan.TabStop = True
        Me.rdoNCBaseKeyPlan.Text = "柱脚部-キープラン"
        Me.rdoNCBaseKeyPlan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoNCBaseKeyPlan.UseVisualStyleBackColor = True
        '
        'rdoPillarKeyPlan
        '
        Me.rdoPillarKeyPlan.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoPillarKeyPlan.Location = New System.Drawing.Point(6, 41)
        Me.rdoPillarKeyPlan.Name = "rdoPillarKeyPlan"
        Me.rdoPillarKeyPlan.Size = New System.Drawing.Size(168, 21)
        Me.rdoPillarKeyPlan.TabIndex = 1
        Me.rdoPillarKeyPlan.Text = "柱型部-キープラン"
        Me.rdoPillarKeyPlan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoPillarKeyPlan.UseVisualStyleBackColor = True
        '
        'chkDispValue
        '
        Me.chkDispValue.AutoSize = True
        Me.chkDispValue.Checked = True
        Me.chkDispValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDispValue.Location = New System.Drawing.Point(12, 72)
        Me.chkDispValue.Name = "chkDispValue"
        Me.chkDispValue.Size = New System.Drawing.Size(84, 16)
        Me.chkDispValue.TabIndex = 2
        Me.chkDispValue.Text = "検定値表示"
        Me.chkDispValue.UseVisualStyleBackColor = True
        '
        'chkDispCorT
        '
        Me.chkDispCorT.AutoSize = True
        Me.chkDispCorT.Location = New System.Drawing.Point(12, 94)
        Me.chkDispCorT.Name = "chkDispCorT"
        Me.chkDispCorT.Size = New System.Drawing.Size(96, 16)
        Me.chkDispCorT.TabIndex = 3
        Me.chkDispCorT.Text = "圧縮・引張表示"
        Me.chkDispCorT.UseVisualStyleBackColor = True
        '
        'chkDispList
        '
        Me.chkDispList.AutoSize = True
        Me.chkDispList.Location = New System.Drawing.Point(12, 116)
        Me.chkDispList.Name = "chkDispList"
        Me.chkDispList.Size = New System.Drawing.Size(96, 16)
        Me.chkDispList.TabIndex = 4
        Me.chkDispList.Text = "検定情報表示"
        Me.chkDispList.UseVisualStyleBackColor = True
        '
        'btnHome
        '
        Me.btnHome.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHome.Location = New System.Drawing.Point(631, 455)
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(47, 49)
        Me.btnHome.TabIndex = 4
        Me.btnHome.Text = "全図"
        Me.btnHome.UseVisualStyleBackColor = True
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomIn.Location = New System.Drawing.Point(581, 455)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(47, 23)
        Me.btnZoomIn.TabIndex = 2
        Me.btnZoomIn.Text = "拡大"
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnZoomOut.Location = New System.Drawing.Point(581, 481)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(47, 23)
        Me.btnZoomOut.TabIndex = 3
        Me.btnZoomOut.Text = "縮小"
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Location = New System.Drawing.Point(504, 167)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(168, 23)
        Me.btnExcel.TabIndex = 5
        Me.btnExcel.Text = "Excel出力"
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(603, 509)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmDispKeyPlan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(690, 544)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExcel)
        Me.Controls.Add(Me.btnZoomOut)
        Me.Controls.Add(Me.btnZoomIn)
        Me.Controls.Add(Me.btnHome)
        Me.Controls.Add(Me.grpSelectObject)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "frmDispKeyPlan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "キープラン表示"
        Me.Panel1.ResumeLayout(False)
        CType(Me.picKeyPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSelectObject.ResumeLayout(False)
        Me.grpSelectObject.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picKeyPlan As System.Windows.Forms.PictureBox
    Friend WithEvents grpSelectObject As System.Windows.Forms.GroupBox
    Friend WithEvents rdoNCBaseKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPillarKeyPlan As System.Windows.Forms.RadioButton
    Friend WithEvents chkDispValue As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispCorT As System.Windows.Forms.CheckBox
    Friend WithEvents chkDispList As System.Windows.Forms.CheckBox
    Friend WithEvents btnHome As System.Windows.Forms.Button
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
