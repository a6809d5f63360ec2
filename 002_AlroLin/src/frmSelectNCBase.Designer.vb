<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectNCBase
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectNCBase))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblMaterialExplain = New System.Windows.Forms.Label()
        Me.cmbPillarMaterial = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbPillarModel = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbPillarSize = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PillarClassification1 = New System.Windows.Forms.RadioButton()
        Me.PillarClassification0 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblTu = New System.Windows.Forms.Label()
        Me.cmbNCBaseModelEx = New System.Windows.Forms.ComboBox()
        Me.lblTy = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTuValue = New System.Windows.Forms.TextBox()
        Me.cmbNumAnchor = New System.Windows.Forms.ComboBox()
        Me.txtTyValue = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.picNCBase = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtd2Value = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtd1Value = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDValue = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblGroupMessage = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.picNCBase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblMaterialExplain)
        Me.GroupBox1.Controls.Add(Me.cmbPillarMaterial)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbPillarModel)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbPillarSize)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.PillarClassification1)
        Me.GroupBox1.Controls.Add(Me.PillarClassification0)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 168)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "鋼管柱情報"
        '
        'lblMaterialExplain
        '
        Me.lblMaterialExplain.Location = New System.Drawing.Point(9, 115)
        Me.lblMaterialExplain.Name = "lblMaterialExplain"
        Me.lblMaterialExplain.Size = New System.Drawing.Size(234, 50)
        Me.lblMaterialExplain.TabIndex = 10
        Me.lblMaterialExplain.Text = "強度が385,365の柱材"
        Me.lblMaterialExplain.Visible = False
        '
        'cmbPillarMaterial
        '
        Me.cmbPillarMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPillarMaterial.FormattingEnabled = True
        Me.cmbPillarMaterial.Location = New System.Drawing.Point(86, 88)
        Me.cmbPillarMaterial.Name = "cmbPillarMaterial"
        Me.cmbPillarMaterial.Size = New System.Drawing.Size(147, 20)
        Me.cmbPillarMaterial.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "材質："
        '
        'cmbPillarModel
        '
        Me.cmbPillarModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPillarModel.FormattingEnabled = True
        Me.cmbPillarModel.Location = New System.Drawing.Point(86, 62)
        Me.cmbPillarModel.Name = "cmbPillarModel"
        Me.cmbPillarModel.Size = New System.Drawing.Size(147, 20)
        Me.cmbPillarModel.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "鋼管柱リスト："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(200, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "mm"
        '
        'cmbPillarSize
        '
        Me.cmbPillarSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPillarSize.FormattingEnabled = True
        Me.cmbPillarSize.Location = New System.Drawing.Point(86, 36)
        Me.cmbPillarSize.Name = "cmbPillarSize"
        Me.cmbPillarSize.Size = New System.Drawing.Size(107, 20)
        Me.cmbPillarSize.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "鋼管サイズ："
        '
        'PillarClassification1
        '
        Me.PillarClassification1.AutoSize = True
        Me.PillarClassification1.Location = New System.Drawing.Point(175, 14)
        Me.PillarClassification1.Name = "PillarClassification1"
        Me.PillarClassification1.Size = New System.Drawing.Size(71, 16)
        Me.PillarClassification1.TabIndex = 2
        Me.PillarClassification1.Text = "円形鋼管"
        Me.PillarClassification1.UseVisualStyleBackColor = True
        '
        'PillarClassification0
        '
        Me.PillarClassification0.AutoSize = True
        Me.PillarClassification0.Checked = True
        Me.PillarClassification0.Location = New System.Drawing.Point(86, 14)
        Me.PillarClassification0.Name = "PillarClassification0"
        Me.PillarClassification0.Size = New System.Drawing.Size(71, 16)
        Me.PillarClassification0.TabIndex = 1
        Me.PillarClassification0.TabStop = True
        Me.PillarClassification0.Text = "角型鋼管"
        Me.PillarClassification0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "鋼管種別："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTu)
        Me.GroupBox2.Controls.Add(Me.cmbNCBaseModelEx)
        Me.GroupBox2.Controls.Add(Me.lblTy)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtTuValue)
        Me.GroupBox2.Controls.Add(Me.cmbNumAnchor)
        Me.GroupBox2.Controls.Add(Me.txtTyValue)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.picNCBase)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtd2Value)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.txtd1Value)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtDValue)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 192)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 283)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "NCベース情報"
        '
        'lblTu
        '
        Me.lblTu.AutoSize = True
        Me.lblTu.Location = New System.Drawing.Point(210, 235)
        Me.lblTu.Name = "lblTu"
        Me.lblTu.Size = New System.Drawing.Size(19, 12)
        Me.lblTu.TabIndex = 35
        Me.lblTu.Text = "kN"
        '
        'cmbNCBaseModelEx
        '
        Me.cmbNCBaseModelEx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNCBaseModelEx.FormattingEnabled = True
        Me.cmbNCBaseModelEx.Location = New System.Drawing.Point(93, 40)
        Me.cmbNCBaseModelEx.Name = "cmbNCBaseModelEx"
        Me.cmbNCBaseModelEx.Size = New System.Drawing.Size(147, 20)
        Me.cmbNCBaseModelEx.TabIndex = 13
        '
        'lblTy
        '
        Me.lblTy.AutoSize = True
        Me.lblTy.Location = New System.Drawing.Point(210, 209)
        Me.lblTy.Name = "lblTy"
        Me.lblTy.Size = New System.Drawing.Size(19, 12)
        Me.lblTy.TabIndex = 34
        Me.lblTy.Text = "kN"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "アンカーボルト："
        '
        'txtTuValue
        '
        Me.txtTuValue.Location = New System.Drawing.Point(153, 231)
        Me.txtTuValue.Name = "txtTuValue"
        Me.txtTuValue.ReadOnly = True
        Me.txtTuValue.Size = New System.Drawing.Size(51, 19)
        Me.txtTuValue.TabIndex = 33
        '
        'cmbNumAnchor
        '
        Me.cmbNumAnchor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumAnchor.FormattingEnabled = True
        Me.cmbNumAnchor.Location = New System.Drawing.Point(93, 14)
        Me.cmbNumAnchor.Name = "cmbNumAnchor"
        Me.cmbNumAnchor.Size = New System.Drawing.Size(147, 20)
        Me.cmbNumAnchor.TabIndex = 11
        '
        'txtTyValue
        '
        Me.txtTyValue.Location = New System.Drawing.Point(153, 206)
        Me.txtTyValue.Name = "txtTyValue"
        Me.txtTyValue.ReadOnly = True
        Me.txtTyValue.Size = New System.Drawing.Size(51, 19)
        Me.txtTyValue.TabIndex = 32
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 43)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "NCベース型式："
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(95, 258)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 12)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "mm"
        '
        'picNCBase
        '
        Me.picNCBase.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.picNCBase.BackColor = System.Drawing.Color.White
        Me.picNCBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picNCBase.Image = CType(resources.GetObject("picNCBase.Image"), System.Drawing.Image)
        Me.picNCBase.InitialImage = Nothing
        Me.picNCBase.Location = New System.Drawing.Point(61, 70)
        Me.picNCBase.Name = "picNCBase"
        Me.picNCBase.Size = New System.Drawing.Size(137, 125)
        Me.picNCBase.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picNCBase.TabIndex = 14
        Me.picNCBase.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(95, 233)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 12)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "mm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 209)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 12)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "D:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(95, 208)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(23, 12)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "mm"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(24, 233)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(19, 12)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "d1:"
        '
        'txtd2Value
        '
        Me.txtd2Value.Location = New System.Drawing.Point(45, 255)
        Me.txtd2Value.Name = "txtd2Value"
        Me.txtd2Value.ReadOnly = True
        Me.txtd2Value.Size = New System.Drawing.Size(44, 19)
        Me.txtd2Value.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 12)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "d2:"
        '
        'txtd1Value
        '
        Me.txtd1Value.Location = New System.Drawing.Point(45, 230)
        Me.txtd1Value.Name = "txtd1Value"
        Me.txtd1Value.ReadOnly = True
        Me.txtd1Value.Size = New System.Drawing.Size(44, 19)
        Me.txtd1Value.TabIndex = 27
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(127, 209)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 12)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Ty:"
        '
        'txtDValue
        '
        Me.txtDValue.Location = New System.Drawing.Point(45, 205)
        Me.txtDValue.Name = "txtDValue"
        Me.txtDValue.ReadOnly = True
        Me.txtDValue.Size = New System.Drawing.Size(44, 19)
        Me.txtDValue.TabIndex = 26
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(127, 233)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 12)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Tu:"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(188, 504)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(76, 20)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(109, 504)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(76, 20)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(16, 482)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(256, 15)
        Me.lblMessage.TabIndex = 22
        '
        'lblGroupMessage
        '
        Me.lblGroupMessage.AutoSize = True
        Me.lblGroupMessage.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGroupMessage.Location = New System.Drawing.Point(28, 2)
        Me.lblGroupMessage.Name = "lblGroupMessage"
        Me.lblGroupMessage.Size = New System.Drawing.Size(218, 11)
        Me.lblGroupMessage.TabIndex = 23
        Me.lblGroupMessage.Text = "グループ化された柱脚部情報は変更出来ません。"
        '
        'frmSelectNCBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 536)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblGroupMessage)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmSelectNCBase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "柱脚部情報"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.picNCBase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPillarModel As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPillarSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PillarClassification1 As System.Windows.Forms.RadioButton
    Friend WithEvents PillarClassification0 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTu As System.Windows.Forms.Label
    Friend WithEvents cmbNCBaseModelEx As System.Windows.Forms.ComboBox
    Friend WithEvents lblTy As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTuValue As System.Windows.Forms.TextBox
    Friend WithEvents cmbNumAnchor As System.Windows.Forms.ComboBox
    Friend WithEvents txtTyValue As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents picNCBase As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtd2Value As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtd1Value As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDValue As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cmbPillarMaterial As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblGroupMessage As System.Windows.Forms.Label
    Friend WithEvents lblMaterialExplain As System.Windows.Forms.Label
End Class
