<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportOption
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
        Me.grpFile = New System.Windows.Forms.GroupBox()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.lblArticleName = New System.Windows.Forms.Label()
        Me.lblDateandTime = New System.Windows.Forms.Label()
        Me.lblChargeName = New System.Windows.Forms.Label()
        Me.lblSoftName = New System.Windows.Forms.Label()
        Me.lblGamma = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbShortSelect = New System.Windows.Forms.ComboBox()
        Me.grpCalcMode = New System.Windows.Forms.GroupBox()
        Me.rdoRed1 = New System.Windows.Forms.RadioButton()
        Me.rdoRed2 = New System.Windows.Forms.RadioButton()
        Me.rdoBlue = New System.Windows.Forms.RadioButton()
        Me.grpCorT = New System.Windows.Forms.GroupBox()
        Me.rdoSepCorT = New System.Windows.Forms.RadioButton()
        Me.rdoTension = New System.Windows.Forms.RadioButton()
        Me.grpSnow = New System.Windows.Forms.GroupBox()
        Me.rdoSnow1 = New System.Windows.Forms.RadioButton()
        Me.rdoSnow2 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtArufa1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtArufa2 = New System.Windows.Forms.TextBox()
        Me.chkUltimate = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpFile.SuspendLayout()
        Me.grpCalcMode.SuspendLayout()
        Me.grpCorT.SuspendLayout()
        Me.grpSnow.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.lblFilePath)
        Me.grpFile.Controls.Add(Me.lblArticleName)
        Me.grpFile.Controls.Add(Me.lblDateandTime)
        Me.grpFile.Controls.Add(Me.lblChargeName)
        Me.grpFile.Controls.Add(Me.lblSoftName)
        Me.grpFile.Controls.Add(Me.lblGamma)
        Me.grpFile.Location = New System.Drawing.Point(12, 12)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(360, 118)
        Me.grpFile.TabIndex = 0
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "取込ファイル"
        '
        'lblFilePath
        '
        Me.lblFilePath.AutoSize = True
        Me.lblFilePath.Location = New System.Drawing.Point(8, 18)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(65, 12)
        Me.lblFilePath.TabIndex = 0
        Me.lblFilePath.Text = "ファイル："
        '
        'lblArticleName
        '
        Me.lblArticleName.AutoSize = True
        Me.lblArticleName.Location = New System.Drawing.Point(8, 34)
        Me.lblArticleName.Name = "lblArticleName"
        Me.lblArticleName.Size = New System.Drawing.Size(53, 12)
        Me.lblArticleName.TabIndex = 1
        Me.lblArticleName.Text = "工事名："
        '
        'lblDateandTime
        '
        Me.lblDateandTime.AutoSize = True
        Me.lblDateandTime.Location = New System.Drawing.Point(8, 50)
        Me.lblDateandTime.Name = "lblDateandTime"
        Me.lblDateandTime.Size = New System.Drawing.Size(41, 12)
        Me.lblDateandTime.TabIndex = 2
        Me.lblDateandTime.Text = "日付："
        '
        'lblChargeName
        '
        Me.lblChargeName.AutoSize = True
        Me.lblChargeName.Location = New System.Drawing.Point(8, 66)
        Me.lblChargeName.Name = "lblChargeName"
        Me.lblChargeName.Size = New System.Drawing.Size(53, 12)
        Me.lblChargeName.TabIndex = 3
        Me.lblChargeName.Text = "担当者："
        '
        'lblSoftName
        '
        Me.lblSoftName.AutoSize = True
        Me.lblSoftName.Location = New System.Drawing.Point(8, 82)
        Me.lblSoftName.Name = "lblSoftName"
        Me.lblSoftName.Size = New System.Drawing.Size(77, 12)
        Me.lblSoftName.TabIndex = 4
        Me.lblSoftName.Text = "出力ソフト："
        '
        'lblGamma
        '
        Me.lblGamma.AutoSize = True
        Me.lblGamma.Location = New System.Drawing.Point(8, 98)
        Me.lblGamma.Name = "lblGamma"
        Me.lblGamma.Size = New System.Drawing.Size(45, 12)
        Me.lblGamma.TabIndex = 5
        Me.lblGamma.Text = "γ値  x:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 142)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "短期荷重ケース："
        '
        'cmbShortSelect
        '
        Me.cmbShortSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShortSelect.FormattingEnabled = True
        Me.cmbShortSelect.Location = New System.Drawing.Point(110, 139)
        Me.cmbShortSelect.Name = "cmbShortSelect"
        Me.cmbShortSelect.Size = New System.Drawing.Size(90, 20)
        Me.cmbShortSelect.TabIndex = 2
        '
        'grpCalcMode
        '
        Me.grpCalcMode.Controls.Add(Me.rdoRed1)
        Me.grpCalcMode.Controls.Add(Me.rdoRed2)
        Me.grpCalcMode.Controls.Add(Me.rdoBlue)
        Me.grpCalcMode.Location = New System.Drawing.Point(12, 168)
        Me.grpCalcMode.Name = "grpCalcMode"
        Me.grpCalcMode.Size = New System.Drawing.Size(360, 42)
        Me.grpCalcMode.TabIndex = 3
        Me.grpCalcMode.TabStop = False
        Me.grpCalcMode.Text = "計算モード（全柱）"
        '
        'rdoRed1
        '
        Me.rdoRed1.AutoSize = True
        Me.rdoRed1.Checked = True
        Me.rdoRed1.Location = New System.Drawing.Point(12, 18)
        Me.rdoRed1.Name = "rdoRed1"
        Me.rdoRed1.Size = New System.Drawing.Size(41, 16)
        Me.rdoRed1.TabIndex = 0
        Me.rdoRed1.TabStop = True
        Me.rdoRed1.Text = "赤1"
        Me.rdoRed1.UseVisualStyleBackColor = True
        '
        'rdoRed2
        '
        Me.rdoRed2.AutoSize = True
        Me.rdoRed2.Location = New System.Drawing.Point(80, 18)
        Me.rdoRed2.Name = "rdoRed2"
        Me.rdoRed2.Size = New System.Drawing.Size(41, 16)
        Me.rdoRed2.TabIndex = 1
        Me.rdoRed2.Text = "赤2"
        Me.rdoRed2.UseVisualStyleBackColor = True
        '
        'rdoBlue
        '
        Me.rdoBlue.AutoSize = True
        Me.rdoBlue.Location = New System.Drawing.Point(148, 18)
        Me.rdoBlue.Name = "rdoBlue"
        Me.rdoBlue.Size = New System.Drawing.Size(35, 16)
        Me.rdoBlue.TabIndex = 2
        Me.rdoBlue.Text = "青"
        Me.rdoBlue.UseVisualStyleBackColor = True
        '
        'grpCorT
        '
        Me.grpCorT.Controls.Add(Me.rdoSepCorT)
        Me.grpCorT.Controls.Add(Me.rdoTension)
        Me.grpCorT.Location = New System.Drawing.Point(12, 216)
        Me.grpCorT.Name = "grpCorT"
        Me.grpCorT.Size = New System.Drawing.Size(360, 42)
        Me.grpCorT.TabIndex = 4
        Me.grpCorT.TabStop = False
        Me.grpCorT.Text = "圧縮・引張"
        '
        'rdoSepCorT
        '
        Me.rdoSepCorT.AutoSize = True
        Me.rdoSepCorT.Checked = True
        Me.rdoSepCorT.Location = New System.Drawing.Point(12, 18)
        Me.rdoSepCorT.Name = "rdoSepCorT"
        Me.rdoSepCorT.Size = New System.Drawing.Size(131, 16)
        Me.rdoSepCorT.TabIndex = 0
        Me.rdoSepCorT.TabStop = True
        Me.rdoSepCorT.Text = "圧縮・引張領域で設計"
        Me.rdoSepCorT.UseVisualStyleBackColor = True
        '
        'rdoTension
        '
        Me.rdoTension.AutoSize = True
        Me.rdoTension.Location = New System.Drawing.Point(180, 18)
        Me.rdoTension.Name = "rdoTension"
        Me.rdoTension.Size = New System.Drawing.Size(143, 16)
        Me.rdoTension.TabIndex = 1
        Me.rdoTension.Text = "引張領域と見なして設計"
        Me.rdoTension.UseVisualStyleBackColor = True
        '
        'grpSnow
        '
        Me.grpSnow.Controls.Add(Me.rdoSnow1)
        Me.grpSnow.Controls.Add(Me.rdoSnow2)
        Me.grpSnow.Controls.Add(Me.Label2)
        Me.grpSnow.Controls.Add(Me.txtArufa1)
        Me.grpSnow.Controls.Add(Me.Label3)
        Me.grpSnow.Controls.Add(Me.txtArufa2)
        Me.grpSnow.Enabled = False
        Me.grpSnow.Location = New System.Drawing.Point(12, 264)
        Me.grpSnow.Name = "grpSnow"
        Me.grpSnow.Size = New System.Drawing.Size(360, 66)
        Me.grpSnow.TabIndex = 5
        Me.grpSnow.TabStop = False
        Me.grpSnow.Text = "積雪荷重"
        '
        'rdoSnow1
        '
        Me.rdoSnow1.AutoSize = True
        Me.rdoSnow1.Checked = True
        Me.rdoSnow1.Location = New System.Drawing.Point(12, 18)
        Me.rdoSnow1.Name = "rdoSnow1"
        Me.rdoSnow1.Size = New System.Drawing.Size(47, 16)
        Me.rdoSnow1.TabIndex = 0
        Me.rdoSnow1.TabStop = True
        Me.rdoSnow1.Text = "一般"
        Me.rdoSnow1.UseVisualStyleBackColor = True
        '
        'rdoSnow2
        '
        Me.rdoSnow2.AutoSize = True
        Me.rdoSnow2.Location = New System.Drawing.Point(80, 18)
        Me.rdoSnow2.Name = "rdoSnow2"
        Me.rdoSnow2.Size = New System.Drawing.Size(71, 16)
        Me.rdoSnow2.TabIndex = 1
        Me.rdoSnow2.Text = "多雪区域"
        Me.rdoSnow2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "長期  α1："
        '
        'txtArufa1
        '
        Me.txtArufa1.Enabled = False
        Me.txtArufa1.Location = New System.Drawing.Point(86, 40)
        Me.txtArufa1.Name = "txtArufa1"
        Me.txtArufa1.Size = New System.Drawing.Size(46, 19)
        Me.txtArufa1.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(150, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "短期・終局  α2："
        '
        'txtArufa2
        '
        Me.txtArufa2.Enabled = False
        Me.txtArufa2.Location = New System.Drawing.Point(260, 40)
        Me.txtArufa2.Name = "txtArufa2"
        Me.txtArufa2.Size = New System.Drawing.Size(46, 19)
        Me.txtArufa2.TabIndex = 5
        '
        'chkUltimate
        '
        Me.chkUltimate.AutoSize = True
        Me.chkUltimate.Location = New System.Drawing.Point(12, 340)
        Me.chkUltimate.Name = "chkUltimate"
        Me.chkUltimate.Size = New System.Drawing.Size(162, 16)
        Me.chkUltimate.TabIndex = 6
        Me.chkUltimate.Text = "終局時に短期の値を用いる"
        Me.chkUltimate.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(216, 366)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(297, 366)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmImportOption
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(384, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpFile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbShortSelect)
        Me.Controls.Add(Me.grpCalcMode)
        Me.Controls.Add(Me.grpCorT)
        Me.Controls.Add(Me.grpSnow)
        Me.Controls.Add(Me.chkUltimate)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportOption"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "インポートオプション"
        Me.grpFile.ResumeLayout(False)
        Me.grpFile.PerformLayout()
        Me.grpCalcMode.ResumeLayout(False)
        Me.grpCalcMode.PerformLayout()
        Me.grpCorT.ResumeLayout(False)
        Me.grpCorT.PerformLayout()
        Me.grpSnow.ResumeLayout(False)
        Me.grpSnow.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents lblArticleName As System.Windows.Forms.Label
    Friend WithEvents lblDateandTime As System.Windows.Forms.Label
    Friend WithEvents lblChargeName As System.Windows.Forms.Label
    Friend WithEvents lblSoftName As System.Windows.Forms.Label
    Friend WithEvents lblGamma As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbShortSelect As System.Windows.Forms.ComboBox
    Friend WithEvents grpCalcMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRed1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRed2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBlue As System.Windows.Forms.RadioButton
    Friend WithEvents grpCorT As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSepCorT As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTension As System.Windows.Forms.RadioButton
    Friend WithEvents grpSnow As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSnow1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSnow2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtArufa1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtArufa2 As System.Windows.Forms.TextBox
    Friend WithEvents chkUltimate As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
