<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarnShortage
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
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtJudge2 = New System.Windows.Forms.TextBox()
        Me.txtJudge1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLab2 = New System.Windows.Forms.TextBox()
        Me.txtLab1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbReinforcementMaterial = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.呼び径 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblFc = New System.Windows.Forms.Label()
        Me.lblAlfa = New System.Windows.Forms.Label()
        Me.lblFb = New System.Windows.Forms.Label()
        Me.lblNumAnchor = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblDiameter = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblEffectLength = New System.Windows.Forms.Label()
        Me.lblReinforcementRadius = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rdoChangeMaterial = New System.Windows.Forms.RadioButton()
        Me.rdoChangeHook = New System.Windows.Forms.RadioButton()
        Me.cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnJudge = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label15.Location = New System.Drawing.Point(278, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 20)
        Me.Label15.TabIndex = 61
        Me.Label15.Text = "標準フック付き"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label14.Location = New System.Drawing.Point(185, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 20)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "直線定数"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(232, 400)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 12)
        Me.Label13.TabIndex = 59
        Me.Label13.Text = "M"
        '
        'txtJudge2
        '
        Me.txtJudge2.Location = New System.Drawing.Point(277, 212)
        Me.txtJudge2.Name = "txtJudge2"
        Me.txtJudge2.Size = New System.Drawing.Size(81, 19)
        Me.txtJudge2.TabIndex = 57
        '
        'txtJudge1
        '
        Me.txtJudge1.Location = New System.Drawing.Point(185, 212)
        Me.txtJudge1.Name = "txtJudge1"
        Me.txtJudge1.Size = New System.Drawing.Size(82, 19)
        Me.txtJudge1.TabIndex = 58
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(22, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 12)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "判定"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 424)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 12)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "定着有効長さ："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 12)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "lab："
        '
        'txtLab2
        '
        Me.txtLab2.Location = New System.Drawing.Point(277, 187)
        Me.txtLab2.Name = "txtLab2"
        Me.txtLab2.Size = New System.Drawing.Size(81, 19)
        Me.txtLab2.TabIndex = 51
        '
        'txtLab1
        '
        Me.txtLab1.Location = New System.Drawing.Point(185, 187)
        Me.txtLab1.Name = "txtLab1"
        Me.txtLab1.Size = New System.Drawing.Size(82, 19)
        Me.txtLab1.TabIndex = 52
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(316, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 12)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "(N/mm2)"
        '
        'cmbReinforcementMaterial
        '
        Me.cmbReinforcementMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReinforcementMaterial.FormattingEnabled = True
        Me.cmbReinforcementMaterial.Location = New System.Drawing.Point(277, 25)
        Me.cmbReinforcementMaterial.Name = "cmbReinforcementMaterial"
        Me.cmbReinforcementMaterial.Size = New System.Drawing.Size(81, 20)
        Me.cmbReinforcementMaterial.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(223, 448)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 12)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "D-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 447)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 12)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "立上筋径(db)："
        '
        '呼び径
        '
        Me.呼び径.AutoSize = True
        Me.呼び径.Location = New System.Drawing.Point(24, 400)
        Me.呼び径.Name = "呼び径"
        Me.呼び径.Size = New System.Drawing.Size(45, 12)
        Me.呼び径.TabIndex = 36
        Me.呼び径.Text = "呼び径："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(24, 262)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(218, 12)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "fb：付着立つ列の基準となる強度 Fc/40+0.9"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(23, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(159, 12)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "α：横補強筋に関する補正係数"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 283)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 12)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Fc："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 379)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 12)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "アンカーボルト："
        '
        'lblFc
        '
        Me.lblFc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFc.Location = New System.Drawing.Point(252, 280)
        Me.lblFc.Name = "lblFc"
        Me.lblFc.Size = New System.Drawing.Size(42, 15)
        Me.lblFc.TabIndex = 63
        '
        'lblAlfa
        '
        Me.lblAlfa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlfa.Location = New System.Drawing.Point(252, 328)
        Me.lblAlfa.Name = "lblAlfa"
        Me.lblAlfa.Size = New System.Drawing.Size(42, 15)
        Me.lblAlfa.TabIndex = 63
        '
        'lblFb
        '
        Me.lblFb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFb.Location = New System.Drawing.Point(252, 259)
        Me.lblFb.Name = "lblFb"
        Me.lblFb.Size = New System.Drawing.Size(42, 15)
        Me.lblFb.TabIndex = 63
        '
        'lblNumAnchor
        '
        Me.lblNumAnchor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNumAnchor.Location = New System.Drawing.Point(252, 378)
        Me.lblNumAnchor.Name = "lblNumAnchor"
        Me.lblNumAnchor.Size = New System.Drawing.Size(42, 15)
        Me.lblNumAnchor.TabIndex = 63
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(315, 379)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 12)
        Me.Label16.TabIndex = 59
        Me.Label16.Text = "本タイプ"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(316, 283)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 12)
        Me.Label17.TabIndex = 49
        Me.Label17.Text = "(N/mm2)"
        '
        'lblDiameter
        '
        Me.lblDiameter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiameter.Location = New System.Drawing.Point(252, 400)
        Me.lblDiameter.Name = "lblDiameter"
        Me.lblDiameter.Size = New System.Drawing.Size(42, 15)
        Me.lblDiameter.TabIndex = 63
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(327, 424)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(31, 12)
        Me.Label18.TabIndex = 49
        Me.Label18.Text = "(mm)"
        '
        'lblEffectLength
        '
        Me.lblEffectLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEffectLength.Location = New System.Drawing.Point(252, 423)
        Me.lblEffectLength.Name = "lblEffectLength"
        Me.lblEffectLength.Size = New System.Drawing.Size(42, 15)
        Me.lblEffectLength.TabIndex = 63
        '
        'lblReinforcementRadius
        '
        Me.lblReinforcementRadius.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReinforcementRadius.Location = New System.Drawing.Point(252, 447)
        Me.lblReinforcementRadius.Name = "lblReinforcementRadius"
        Me.lblReinforcementRadius.Size = New System.Drawing.Size(42, 15)
        Me.lblReinforcementRadius.TabIndex = 63
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(244, 12)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "立上筋（基礎柱の主筋）の定着長さが足りません。"
        '
        'rdoChangeMaterial
        '
        Me.rdoChangeMaterial.AutoSize = True
        Me.rdoChangeMaterial.Location = New System.Drawing.Point(33, 29)
        Me.rdoChangeMaterial.Name = "rdoChangeMaterial"
        Me.rdoChangeMaterial.Size = New System.Drawing.Size(153, 16)
        Me.rdoChangeMaterial.TabIndex = 65
        Me.rdoChangeMaterial.TabStop = True
        Me.rdoChangeMaterial.Text = "立上筋の材質を変更する。"
        Me.rdoChangeMaterial.UseVisualStyleBackColor = True
        '
        'rdoChangeHook
        '
        Me.rdoChangeHook.AutoSize = True
        Me.rdoChangeHook.Location = New System.Drawing.Point(33, 51)
        Me.rdoChangeHook.Name = "rdoChangeHook"
        Me.rdoChangeHook.Size = New System.Drawing.Size(116, 16)
        Me.rdoChangeHook.TabIndex = 65
        Me.rdoChangeHook.TabStop = True
        Me.rdoChangeHook.Text = "全数にフックをつける"
        Me.rdoChangeHook.UseVisualStyleBackColor = True
        '
        'cancel
        '
        Me.cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cancel.Location = New System.Drawing.Point(277, 117)
        Me.cancel.Name = "cancel"
        Me.cancel.Size = New System.Drawing.Size(81, 20)
        Me.cancel.TabIndex = 66
        Me.cancel.Text = "キャンセル"
        Me.cancel.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(185, 117)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(85, 20)
        Me.OK.TabIndex = 66
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 241)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 56
        Me.Label19.Text = "算定式"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(87, 241)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(183, 12)
        Me.Label20.TabIndex = 67
        Me.Label20.Text = "lab = α((S * δt * db) / (10 * fb))"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(20, 304)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(145, 12)
        Me.Label21.TabIndex = 68
        Me.Label21.Text = "δt：鉄筋の短期許容応力度"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(24, 354)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(233, 12)
        Me.Label22.TabIndex = 39
        Me.Label22.Text = "S：修正係数 直線定着S=1.25  標準フックS=0.7"
        '
        'btnJudge
        '
        Me.btnJudge.Location = New System.Drawing.Point(35, 117)
        Me.btnJudge.Name = "btnJudge"
        Me.btnJudge.Size = New System.Drawing.Size(64, 20)
        Me.btnJudge.TabIndex = 69
        Me.btnJudge.Text = "判定式"
        Me.btnJudge.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 24)
        Me.Label2.TabIndex = 70
        Me.Label2.Text = "変更しない場合は、アンカーボルトの定着による" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "耐力検定(赤1,赤2プログラムによる)をして下さい。"
        '
        'frmWarnShortage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cancel
        Me.ClientSize = New System.Drawing.Size(379, 470)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnJudge)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.cancel)
        Me.Controls.Add(Me.rdoChangeHook)
        Me.Controls.Add(Me.rdoChangeMaterial)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblAlfa)
        Me.Controls.Add(Me.lblEffectLength)
        Me.Controls.Add(Me.lblReinforcementRadius)
        Me.Controls.Add(Me.lblDiameter)
        Me.Controls.Add(Me.lblNumAnchor)
        Me.Controls.Add(Me.lblFb)
        Me.Controls.Add(Me.lblFc)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtJudge2)
        Me.Controls.Add(Me.txtJudge1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtLab2)
        Me.Controls.Add(Me.txtLab1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmbReinforcementMaterial)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.呼び径)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWarnShortage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "定着長さ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtJudge2 As TextBox
    Friend WithEvents txtJudge1 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtLab2 As TextBox
    Friend WithEvents txtLab1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents cmbReinforcementMaterial As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents 呼び径 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblFc As Label
    Friend WithEvents lblAlfa As Label
    Friend WithEvents lblFb As Label
    Friend WithEvents lblNumAnchor As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents lblDiameter As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents lblEffectLength As Label
    Friend WithEvents lblReinforcementRadius As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents rdoChangeMaterial As RadioButton
    Friend WithEvents rdoChangeHook As RadioButton
    Friend WithEvents cancel As Button
    Friend WithEvents OK As Button
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents btnJudge As Button
    Friend WithEvents Label2 As Label
End Class
