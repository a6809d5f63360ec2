<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloorSlab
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
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.lblShort = New System.Windows.Forms.Label()
        Me.lblUltimate = New System.Windows.Forms.Label()
        Me.rdoNone = New System.Windows.Forms.RadioButton()
        Me.rdoFloorSlab = New System.Windows.Forms.RadioButton()
        Me.grpFloorSlab = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFC = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbSteelType = New System.Windows.Forms.ComboBox()
        Me.chkValidSlab = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtL1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtL2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtLL = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rdoShearUp = New System.Windows.Forms.RadioButton()
        Me.grpShearUp = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAnchorRow = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpFloorSlab.SuspendLayout()
        Me.grpShearUp.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(12, 9)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(0, 12)
        Me.lblLocation.TabIndex = 0
        '
        'lblShort
        '
        Me.lblShort.AutoSize = True
        Me.lblShort.Location = New System.Drawing.Point(12, 30)
        Me.lblShort.Name = "lblShort"
        Me.lblShort.Size = New System.Drawing.Size(0, 12)
        Me.lblShort.TabIndex = 1
        '
        'lblUltimate
        '
        Me.lblUltimate.AutoSize = True
        Me.lblUltimate.Location = New System.Drawing.Point(12, 48)
        Me.lblUltimate.Name = "lblUltimate"
        Me.lblUltimate.Size = New System.Drawing.Size(0, 12)
        Me.lblUltimate.TabIndex = 2
        '
        'rdoNone
        '
        Me.rdoNone.AutoSize = True
        Me.rdoNone.Location = New System.Drawing.Point(12, 72)
        Me.rdoNone.Name = "rdoNone"
        Me.rdoNone.Size = New System.Drawing.Size(71, 16)
        Me.rdoNone.TabIndex = 3
        Me.rdoNone.Text = "使用しない"
        Me.rdoNone.UseVisualStyleBackColor = True
        '
        'rdoFloorSlab
        '
        Me.rdoFloorSlab.AutoSize = True
        Me.rdoFloorSlab.Location = New System.Drawing.Point(12, 94)
        Me.rdoFloorSlab.Name = "rdoFloorSlab"
        Me.rdoFloorSlab.Size = New System.Drawing.Size(155, 16)
        Me.rdoFloorSlab.TabIndex = 4
        Me.rdoFloorSlab.Text = "床スラブの支圧耐力を活用"
        Me.rdoFloorSlab.UseVisualStyleBackColor = True
        '
        'grpFloorSlab
        '
        Me.grpFloorSlab.Controls.Add(Me.Label1)
        Me.grpFloorSlab.Controls.Add(Me.txtFC)
        Me.grpFloorSlab.Controls.Add(Me.Label2)
        Me.grpFloorSlab.Controls.Add(Me.Label3)
        Me.grpFloorSlab.Controls.Add(Me.txtSb)
        Me.grpFloorSlab.Controls.Add(Me.Label4)
        Me.grpFloorSlab.Controls.Add(Me.Label5)
        Me.grpFloorSlab.Controls.Add(Me.cmbSteelType)
        Me.grpFloorSlab.Controls.Add(Me.chkValidSlab)
        Me.grpFloorSlab.Controls.Add(Me.Label6)
        Me.grpFloorSlab.Controls.Add(Me.txtL1)
        Me.grpFloorSlab.Controls.Add(Me.Label7)
        Me.grpFloorSlab.Controls.Add(Me.txtL2)
        Me.grpFloorSlab.Controls.Add(Me.Label8)
        Me.grpFloorSlab.Controls.Add(Me.txtLL)
        Me.grpFloorSlab.Controls.Add(Me.Label9)
        Me.grpFloorSlab.Location = New System.Drawing.Point(12, 114)
        Me.grpFloorSlab.Name = "grpFloorSlab"
        Me.grpFloorSlab.Size = New System.Drawing.Size(376, 150)
        Me.grpFloorSlab.TabIndex = 5
        Me.grpFloorSlab.TabStop = False
        Me.grpFloorSlab.Text = "床スラブ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(23, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Fc："
        '
        'txtFC
        '
        Me.txtFC.Location = New System.Drawing.Point(130, 17)
        Me.txtFC.Name = "txtFC"
        Me.txtFC.Size = New System.Drawing.Size(60, 19)
        Me.txtFC.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "N/mm2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Sb（床スラブ厚さ）："
        '
        'txtSb
        '
        Me.txtSb.Location = New System.Drawing.Point(130, 42)
        Me.txtSb.Name = "txtSb"
        Me.txtSb.Size = New System.Drawing.Size(60, 19)
        Me.txtSb.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(196, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(23, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "mm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "板要素："
        '
        'cmbSteelType
        '
        Me.cmbSteelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSteelType.FormattingEnabled = True
        Me.cmbSteelType.Items.AddRange(New Object() {"熱間成形", "冷間成形"})
        Me.cmbSteelType.Location = New System.Drawing.Point(130, 67)
        Me.cmbSteelType.Name = "cmbSteelType"
        Me.cmbSteelType.Size = New System.Drawing.Size(100, 20)
        Me.cmbSteelType.TabIndex = 7
        '
        'chkValidSlab
        '
        Me.chkValidSlab.AutoSize = True
        Me.chkValidSlab.Location = New System.Drawing.Point(12, 95)
        Me.chkValidSlab.Name = "chkValidSlab"
        Me.chkValidSlab.Size = New System.Drawing.Size(220, 16)
        Me.chkValidSlab.TabIndex = 8
        Me.chkValidSlab.Text = "柱前面に負担できる十分なスラブがある"
        Me.chkValidSlab.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "L1："
        '
        'txtL1
        '
        Me.txtL1.Location = New System.Drawing.Point(40, 119)
        Me.txtL1.Name = "txtL1"
        Me.txtL1.Size = New System.Drawing.Size(60, 19)
        Me.txtL1.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(110, 122)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "L2："
        '
        'txtL2
        '
        Me.txtL2.Location = New System.Drawing.Point(140, 119)
        Me.txtL2.Name = "txtL2"
        Me.txtL2.Size = New System.Drawing.Size(60, 19)
        Me.txtL2.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(210, 122)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 12)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "LL："
        '
        'txtLL
        '
        Me.txtLL.Location = New System.Drawing.Point(240, 119)
        Me.txtLL.Name = "txtLL"
        Me.txtLL.Size = New System.Drawing.Size(60, 19)
        Me.txtLL.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(306, 122)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 12)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "mm"
        '
        'rdoShearUp
        '
        Me.rdoShearUp.AutoSize = True
        Me.rdoShearUp.Location = New System.Drawing.Point(12, 272)
        Me.rdoShearUp.Name = "rdoShearUp"
        Me.rdoShearUp.Size = New System.Drawing.Size(107, 16)
        Me.rdoShearUp.TabIndex = 6
        Me.rdoShearUp.Text = "せん断力向上工法"
        Me.rdoShearUp.UseVisualStyleBackColor = True
        '
        'grpShearUp
        '
        Me.grpShearUp.Controls.Add(Me.Label10)
        Me.grpShearUp.Controls.Add(Me.txtAnchorRow)
        Me.grpShearUp.Controls.Add(Me.Label11)
        Me.grpShearUp.Location = New System.Drawing.Point(12, 292)
        Me.grpShearUp.Name = "grpShearUp"
        Me.grpShearUp.Size = New System.Drawing.Size(376, 48)
        Me.grpShearUp.TabIndex = 7
        Me.grpShearUp.TabStop = False
        Me.grpShearUp.Text = "せん断力向上工法"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "アンカーボルトの列数："
        '
        'txtAnchorRow
        '
        Me.txtAnchorRow.Location = New System.Drawing.Point(130, 17)
        Me.txtAnchorRow.Name = "txtAnchorRow"
        Me.txtAnchorRow.Size = New System.Drawing.Size(60, 19)
        Me.txtAnchorRow.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(196, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "列"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(12, 352)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(77, 23)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "印刷"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(228, 352)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 23)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(311, 352)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmFloorSlab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 387)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.grpShearUp)
        Me.Controls.Add(Me.rdoShearUp)
        Me.Controls.Add(Me.grpFloorSlab)
        Me.Controls.Add(Me.rdoFloorSlab)
        Me.Controls.Add(Me.rdoNone)
        Me.Controls.Add(Me.lblUltimate)
        Me.Controls.Add(Me.lblShort)
        Me.Controls.Add(Me.lblLocation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFloorSlab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "床スラブ・せん断力向上工法"
        Me.grpFloorSlab.ResumeLayout(False)
        Me.grpFloorSlab.PerformLayout()
        Me.grpShearUp.ResumeLayout(False)
        Me.grpShearUp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblShort As System.Windows.Forms.Label
    Friend WithEvents lblUltimate As System.Windows.Forms.Label
    Friend WithEvents rdoNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFloorSlab As System.Windows.Forms.RadioButton
    Friend WithEvents grpFloorSlab As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFC As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSb As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbSteelType As System.Windows.Forms.ComboBox
    Friend WithEvents chkValidSlab As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLL As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents rdoShearUp As System.Windows.Forms.RadioButton
    Friend WithEvents grpShearUp As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAnchorRow As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
