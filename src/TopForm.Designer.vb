Partial Class TopForm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TopForm))
		Me.FilePathText = New System.Windows.Forms.TextBox()
		Me.LinkLabel = New System.Windows.Forms.LinkLabel()
		Me.FileRefButton = New System.Windows.Forms.Button()
		Me.DataGroupBox = New System.Windows.Forms.GroupBox()
		Me.ItemSelectionButton = New System.Windows.Forms.Button()
		Me.DataSheetNameCombo = New System.Windows.Forms.ComboBox()
		Me.LogoGroupBox = New System.Windows.Forms.GroupBox()
		Me.TelrelixLabel = New System.Windows.Forms.Label()
		Me.ExmkPicBox = New System.Windows.Forms.PictureBox()
		Me.AnalysisTabControl = New System.Windows.Forms.TabControl()
		Me.AMSTabPage = New System.Windows.Forms.TabPage()
		Me.DisplayButton_AMS = New System.Windows.Forms.Button()
		Me.AnalysisButton_AMS = New System.Windows.Forms.Button()
		Me.EstSettingGroupBox_AMS = New System.Windows.Forms.GroupBox()
		Me.FixCombo_AMS = New System.Windows.Forms.ComboBox()
		Me.NDimCombo_AMS = New System.Windows.Forms.ComboBox()
		Me.ModelCombo_AMS = New System.Windows.Forms.ComboBox()
		Me.ComboBox1 = New System.Windows.Forms.ComboBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.ComboBox2 = New System.Windows.Forms.ComboBox()
		Me.CheckBox1 = New System.Windows.Forms.CheckBox()
		Me.TextBox4 = New System.Windows.Forms.TextBox()
		Me.ComboBox3 = New System.Windows.Forms.ComboBox()
		Me.ComboBox4 = New System.Windows.Forms.ComboBox()
		Me.ComboBox5 = New System.Windows.Forms.ComboBox()
		Me.ComboBox6 = New System.Windows.Forms.ComboBox()
		Me.ComboBox7 = New System.Windows.Forms.ComboBox()
		Me.ComboBox8 = New System.Windows.Forms.ComboBox()
		Me.ComboBox9 = New System.Windows.Forms.ComboBox()
		Me.ComboBox10 = New System.Windows.Forms.ComboBox()
		Me.ComboBox11 = New System.Windows.Forms.ComboBox()
		Me.EstProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.EstProgressBar2 = New System.Windows.Forms.ProgressBar()
		Me.EstProgressBar3 = New System.Windows.Forms.ProgressBar()
		Me.EstLabel1 = New System.Windows.Forms.Label()
		Me.EstLabel2 = New System.Windows.Forms.Label()
		Me.EstLabel3 = New System.Windows.Forms.Label()
		Me.DataGroupBox.SuspendLayout()
		Me.LogoGroupBox.SuspendLayout()
		CType(Me.ExmkPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.AnalysisTabControl.SuspendLayout()
		Me.AMSTabPage.SuspendLayout()
		Me.EstSettingGroupBox_AMS.SuspendLayout()
		Me.SuspendLayout()
		'
		'FilePathText
		'
		Me.FilePathText.BackColor = System.Drawing.Color.White
		Me.FilePathText.Location = New System.Drawing.Point(19, 17)
		Me.FilePathText.Name = "FilePathText"
		Me.FilePathText.ReadOnly = True
		Me.FilePathText.Size = New System.Drawing.Size(338, 19)
		Me.FilePathText.TabIndex = 1
		'
		'LinkLabel
		'
		Me.LinkLabel.AutoSize = True
		Me.LinkLabel.Location = New System.Drawing.Point(6, 86)
		Me.LinkLabel.Name = "LinkLabel"
		Me.LinkLabel.Size = New System.Drawing.Size(223, 12)
		Me.LinkLabel.TabIndex = 1
		Me.LinkLabel.TabStop = True
		Me.LinkLabel.Text = "www.stats-lab.example/analysis/index.htm"
		'
		'FileRefButton
		'
		Me.FileRefButton.AutoSize = True
		Me.FileRefButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FileRefButton.Location = New System.Drawing.Point(363, 15)
		Me.FileRefButton.Name = "FileRefButton"
		Me.FileRefButton.Size = New System.Drawing.Size(75, 22)
		Me.FileRefButton.TabIndex = 2
		Me.FileRefButton.UseVisualStyleBackColor = True
		'
		'DataGroupBox
		'
		Me.DataGroupBox.Controls.Add(Me.ItemSelectionButton)
		Me.DataGroupBox.Controls.Add(Me.DataSheetNameCombo)
		Me.DataGroupBox.Controls.Add(Me.FileRefButton)
		Me.DataGroupBox.Controls.Add(Me.FilePathText)
		Me.DataGroupBox.Location = New System.Drawing.Point(12, 12)
		Me.DataGroupBox.Name = "DataGroupBox"
		Me.DataGroupBox.Size = New System.Drawing.Size(448, 74)
		Me.DataGroupBox.TabIndex = 1
		Me.DataGroupBox.TabStop = False
		'
		'ItemSelectionButton
		'
		Me.ItemSelectionButton.Enabled = False
		Me.ItemSelectionButton.Location = New System.Drawing.Point(187, 41)
		Me.ItemSelectionButton.Name = "ItemSelectionButton"
		Me.ItemSelectionButton.Size = New System.Drawing.Size(107, 22)
		Me.ItemSelectionButton.TabIndex = 4
		Me.ItemSelectionButton.UseVisualStyleBackColor = True
		'
		'DataSheetNameCombo
		'
		Me.DataSheetNameCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.DataSheetNameCombo.Enabled = False
		Me.DataSheetNameCombo.FormattingEnabled = True
		Me.DataSheetNameCombo.Location = New System.Drawing.Point(19, 42)
		Me.DataSheetNameCombo.Name = "DataSheetNameCombo"
		Me.DataSheetNameCombo.Size = New System.Drawing.Size(157, 20)
		Me.DataSheetNameCombo.TabIndex = 3
		'
		'LogoGroupBox
		'
		Me.LogoGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LogoGroupBox.Controls.Add(Me.TelrelixLabel)
		Me.LogoGroupBox.Controls.Add(Me.ExmkPicBox)
		Me.LogoGroupBox.Controls.Add(Me.LinkLabel)
		Me.LogoGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.LogoGroupBox.Location = New System.Drawing.Point(230, 303)
		Me.LogoGroupBox.Name = "LogoGroupBox"
		Me.LogoGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LogoGroupBox.Size = New System.Drawing.Size(230, 106)
		Me.LogoGroupBox.TabIndex = 101
		Me.LogoGroupBox.TabStop = False
		'
		'TelrelixLabel
		'
		Me.TelrelixLabel.AutoSize = True
		Me.TelrelixLabel.Location = New System.Drawing.Point(8, 71)
		Me.TelrelixLabel.Name = "TelrelixLabel"
		Me.TelrelixLabel.Size = New System.Drawing.Size(0, 12)
		Me.TelrelixLabel.TabIndex = 4
		'
		'ExmkPicBox
		'
		Me.ExmkPicBox.Image = CType(resources.GetObject("ExmkPicBox.Image"), System.Drawing.Image)
		Me.ExmkPicBox.Location = New System.Drawing.Point(8, 19)
		Me.ExmkPicBox.Name = "ExmkPicBox"
		Me.ExmkPicBox.Size = New System.Drawing.Size(212, 50)
		Me.ExmkPicBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
		Me.ExmkPicBox.TabIndex = 3
		Me.ExmkPicBox.TabStop = False
		'
		'AnalysisTabControl
		'
		Me.AnalysisTabControl.Controls.Add(Me.AMSTabPage)
		Me.AnalysisTabControl.Enabled = False
		Me.AnalysisTabControl.Location = New System.Drawing.Point(12, 92)
		Me.AnalysisTabControl.Name = "AnalysisTabControl"
		Me.AnalysisTabControl.SelectedIndex = 0
		Me.AnalysisTabControl.ShowToolTips = True
		Me.AnalysisTabControl.Size = New System.Drawing.Size(448, 211)
		Me.AnalysisTabControl.TabIndex = 2
		'
		'AMSTabPage
		'
		Me.AMSTabPage.Controls.Add(Me.DisplayButton_AMS)
		Me.AMSTabPage.Controls.Add(Me.AnalysisButton_AMS)
		Me.AMSTabPage.Controls.Add(Me.EstSettingGroupBox_AMS)
		Me.AMSTabPage.Location = New System.Drawing.Point(4, 22)
		Me.AMSTabPage.Name = "AMSTabPage"
		Me.AMSTabPage.Padding = New System.Windows.Forms.Padding(3)
		Me.AMSTabPage.Size = New System.Drawing.Size(440, 185)
		Me.AMSTabPage.TabIndex = 3
		Me.AMSTabPage.Text = "AMISESCAL"
		Me.AMSTabPage.UseVisualStyleBackColor = True
		'
		'DisplayButton_AMS
		'
		Me.DisplayButton_AMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DisplayButton_AMS.Enabled = False
		Me.DisplayButton_AMS.Location = New System.Drawing.Point(15, 158)
		Me.DisplayButton_AMS.Name = "DisplayButton_AMS"
		Me.DisplayButton_AMS.Size = New System.Drawing.Size(79, 22)
		Me.DisplayButton_AMS.TabIndex = 3
		Me.DisplayButton_AMS.UseVisualStyleBackColor = True
		'
		'AnalysisButton_AMS
		'
		Me.AnalysisButton_AMS.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.AnalysisButton_AMS.Location = New System.Drawing.Point(352, 158)
		Me.AnalysisButton_AMS.Name = "AnalysisButton_AMS"
		Me.AnalysisButton_AMS.Size = New System.Drawing.Size(75, 22)
		Me.AnalysisButton_AMS.TabIndex = 4
		Me.AnalysisButton_AMS.UseVisualStyleBackColor = True
		'
		'EstSettingGroupBox_AMS
		'
		Me.EstSettingGroupBox_AMS.Controls.Add(Me.FixCombo_AMS)
		Me.EstSettingGroupBox_AMS.Controls.Add(Me.NDimCombo_AMS)
		Me.EstSettingGroupBox_AMS.Controls.Add(Me.ModelCombo_AMS)
		Me.EstSettingGroupBox_AMS.Location = New System.Drawing.Point(15, 9)
		Me.EstSettingGroupBox_AMS.Name = "EstSettingGroupBox_AMS"
		Me.EstSettingGroupBox_AMS.Size = New System.Drawing.Size(200, 143)
		Me.EstSettingGroupBox_AMS.TabIndex = 1
		Me.EstSettingGroupBox_AMS.TabStop = False
		'
		'FixCombo_AMS
		'
		Me.FixCombo_AMS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.FixCombo_AMS.FormattingEnabled = True
		Me.FixCombo_AMS.Location = New System.Drawing.Point(17, 73)
		Me.FixCombo_AMS.Name = "FixCombo_AMS"
		Me.FixCombo_AMS.Size = New System.Drawing.Size(167, 20)
		Me.FixCombo_AMS.TabIndex = 3
		Me.FixCombo_AMS.Visible = False
		'
		'NDimCombo_AMS
		'
		Me.NDimCombo_AMS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.NDimCombo_AMS.FormattingEnabled = True
		Me.NDimCombo_AMS.Location = New System.Drawing.Point(17, 45)
		Me.NDimCombo_AMS.Name = "NDimCombo_AMS"
		Me.NDimCombo_AMS.Size = New System.Drawing.Size(167, 20)
		Me.NDimCombo_AMS.TabIndex = 2
		'
		'ModelCombo_AMS
		'
		Me.ModelCombo_AMS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ModelCombo_AMS.FormattingEnabled = True
		Me.ModelCombo_AMS.Location = New System.Drawing.Point(17, 17)
		Me.ModelCombo_AMS.Name = "ModelCombo_AMS"
		Me.ModelCombo_AMS.Size = New System.Drawing.Size(167, 20)
		Me.ModelCombo_AMS.TabIndex = 1
		'
		'ComboBox1
		'
		Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.Location = New System.Drawing.Point(17, 17)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(157, 20)
		Me.ComboBox1.TabIndex = 1
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 46)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(0, 12)
		Me.Label1.TabIndex = 5
		'
		'ComboBox2
		'
		Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox2.FormattingEnabled = True
		Me.ComboBox2.Location = New System.Drawing.Point(17, 87)
		Me.ComboBox2.Name = "ComboBox2"
		Me.ComboBox2.Size = New System.Drawing.Size(157, 20)
		Me.ComboBox2.TabIndex = 4
		'
		'CheckBox1
		'
		Me.CheckBox1.AutoSize = True
		Me.CheckBox1.Location = New System.Drawing.Point(17, 67)
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
		Me.CheckBox1.TabIndex = 3
		Me.CheckBox1.UseVisualStyleBackColor = True
		'
		'TextBox4
		'
		Me.TextBox4.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.TextBox4.Location = New System.Drawing.Point(125, 43)
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Size = New System.Drawing.Size(49, 19)
		Me.TextBox4.TabIndex = 2
		'
		'ComboBox3
		'
		Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox3.FormattingEnabled = True
		Me.ComboBox3.Location = New System.Drawing.Point(17, 47)
		Me.ComboBox3.Name = "ComboBox3"
		Me.ComboBox3.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox3.TabIndex = 2
		'
		'ComboBox4
		'
		Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox4.FormattingEnabled = True
		Me.ComboBox4.Location = New System.Drawing.Point(17, 17)
		Me.ComboBox4.Name = "ComboBox4"
		Me.ComboBox4.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox4.TabIndex = 1
		'
		'ComboBox5
		'
		Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox5.FormattingEnabled = True
		Me.ComboBox5.Location = New System.Drawing.Point(17, 77)
		Me.ComboBox5.Name = "ComboBox5"
		Me.ComboBox5.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox5.TabIndex = 3
		'
		'ComboBox6
		'
		Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox6.FormattingEnabled = True
		Me.ComboBox6.Location = New System.Drawing.Point(17, 47)
		Me.ComboBox6.Name = "ComboBox6"
		Me.ComboBox6.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox6.TabIndex = 2
		'
		'ComboBox7
		'
		Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox7.FormattingEnabled = True
		Me.ComboBox7.Location = New System.Drawing.Point(17, 17)
		Me.ComboBox7.Name = "ComboBox7"
		Me.ComboBox7.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox7.TabIndex = 1
		'
		'ComboBox8
		'
		Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox8.FormattingEnabled = True
		Me.ComboBox8.Location = New System.Drawing.Point(17, 77)
		Me.ComboBox8.Name = "ComboBox8"
		Me.ComboBox8.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox8.TabIndex = 3
		'
		'ComboBox9
		'
		Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox9.FormattingEnabled = True
		Me.ComboBox9.Location = New System.Drawing.Point(17, 47)
		Me.ComboBox9.Name = "ComboBox9"
		Me.ComboBox9.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox9.TabIndex = 2
		'
		'ComboBox10
		'
		Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox10.FormattingEnabled = True
		Me.ComboBox10.Location = New System.Drawing.Point(17, 17)
		Me.ComboBox10.Name = "ComboBox10"
		Me.ComboBox10.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox10.TabIndex = 1
		'
		'ComboBox11
		'
		Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ComboBox11.FormattingEnabled = True
		Me.ComboBox11.Location = New System.Drawing.Point(17, 77)
		Me.ComboBox11.Name = "ComboBox11"
		Me.ComboBox11.Size = New System.Drawing.Size(167, 20)
		Me.ComboBox11.TabIndex = 3
		'
		'EstProgressBar1
		'
		Me.EstProgressBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.EstProgressBar1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.EstProgressBar1.Location = New System.Drawing.Point(57, 321)
		Me.EstProgressBar1.Name = "EstProgressBar1"
		Me.EstProgressBar1.Size = New System.Drawing.Size(164, 23)
		Me.EstProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.EstProgressBar1.TabIndex = 103
		'
		'EstProgressBar2
		'
		Me.EstProgressBar2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.EstProgressBar2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.EstProgressBar2.Location = New System.Drawing.Point(57, 351)
		Me.EstProgressBar2.Name = "EstProgressBar2"
		Me.EstProgressBar2.Size = New System.Drawing.Size(164, 23)
		Me.EstProgressBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.EstProgressBar2.TabIndex = 105
		'
		'EstProgressBar3
		'
		Me.EstProgressBar3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.EstProgressBar3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.EstProgressBar3.Location = New System.Drawing.Point(57, 381)
		Me.EstProgressBar3.Name = "EstProgressBar3"
		Me.EstProgressBar3.Size = New System.Drawing.Size(164, 23)
		Me.EstProgressBar3.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.EstProgressBar3.TabIndex = 107
		'
		'EstLabel1
		'
		Me.EstLabel1.AutoSize = True
		Me.EstLabel1.Location = New System.Drawing.Point(10, 327)
		Me.EstLabel1.Name = "EstLabel1"
		Me.EstLabel1.Size = New System.Drawing.Size(44, 12)
		Me.EstLabel1.TabIndex = 108
		Me.EstLabel1.Text = "Stage 1"
		'
		'EstLabel2
		'
		Me.EstLabel2.AutoSize = True
		Me.EstLabel2.Location = New System.Drawing.Point(10, 357)
		Me.EstLabel2.Name = "EstLabel2"
		Me.EstLabel2.Size = New System.Drawing.Size(44, 12)
		Me.EstLabel2.TabIndex = 109
		Me.EstLabel2.Text = "Stage 2"
		'
		'EstLabel3
		'
		Me.EstLabel3.AutoSize = True
		Me.EstLabel3.Location = New System.Drawing.Point(10, 387)
		Me.EstLabel3.Name = "EstLabel3"
		Me.EstLabel3.Size = New System.Drawing.Size(44, 12)
		Me.EstLabel3.TabIndex = 110
		Me.EstLabel3.Text = "Stage 3"
		'
		'TopForm
		'
		Me.AllowDrop = True
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(469, 416)
		Me.Controls.Add(Me.EstLabel3)
		Me.Controls.Add(Me.EstLabel2)
		Me.Controls.Add(Me.EstLabel1)
		Me.Controls.Add(Me.EstProgressBar3)
		Me.Controls.Add(Me.EstProgressBar2)
		Me.Controls.Add(Me.EstProgressBar1)
		Me.Controls.Add(Me.AnalysisTabControl)
		Me.Controls.Add(Me.LogoGroupBox)
		Me.Controls.Add(Me.DataGroupBox)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "TopForm"
		Me.DataGroupBox.ResumeLayout(False)
		Me.DataGroupBox.PerformLayout()
		Me.LogoGroupBox.ResumeLayout(False)
		Me.LogoGroupBox.PerformLayout()
		CType(Me.ExmkPicBox, System.ComponentModel.ISupportInitialize).EndInit()
		Me.AnalysisTabControl.ResumeLayout(False)
		Me.AMSTabPage.ResumeLayout(False)
		Me.EstSettingGroupBox_AMS.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents FilePathText As System.Windows.Forms.TextBox
	Friend WithEvents LinkLabel As System.Windows.Forms.LinkLabel
	Friend WithEvents FileRefButton As System.Windows.Forms.Button
	Friend WithEvents DataGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents LogoGroupBox As System.Windows.Forms.GroupBox
	Friend WithEvents AnalysisTabControl As System.Windows.Forms.TabControl
	Friend WithEvents ItemSelectionButton As System.Windows.Forms.Button
	Friend WithEvents DataSheetNameCombo As System.Windows.Forms.ComboBox
	Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
End Class
