<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskCalcMode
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpCalcMode = New System.Windows.Forms.GroupBox()
        Me.rdoRed1 = New System.Windows.Forms.RadioButton()
        Me.rdoRed2 = New System.Windows.Forms.RadioButton()
        Me.rdoBlue = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpCalcMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(257, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "このファイルには計算モードの情報がありません。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "全ての柱の計算モードを選択して下さい。"
        '
        'grpCalcMode
        '
        Me.grpCalcMode.Controls.Add(Me.rdoRed1)
        Me.grpCalcMode.Controls.Add(Me.rdoRed2)
        Me.grpCalcMode.Controls.Add(Me.rdoBlue)
        Me.grpCalcMode.Location = New System.Drawing.Point(12, 48)
        Me.grpCalcMode.Name = "grpCalcMode"
        Me.grpCalcMode.Size = New System.Drawing.Size(264, 42)
        Me.grpCalcMode.TabIndex = 2
        Me.grpCalcMode.TabStop = False
        Me.grpCalcMode.Text = "計算モード"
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
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(120, 100)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(201, 100)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAskCalcMode
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(288, 133)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.grpCalcMode)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAskCalcMode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "計算モードの選択"
        Me.grpCalcMode.ResumeLayout(False)
        Me.grpCalcMode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpCalcMode As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRed1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRed2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBlue As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
