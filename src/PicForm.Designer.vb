<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PicForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PicForm))
        Me.MapPicBox = New System.Windows.Forms.PictureBox()
        Me.DrawButton = New System.Windows.Forms.Button()
        Me.MapCopyButton = New System.Windows.Forms.Button()
        Me.SizeLabel = New System.Windows.Forms.Label()
        Me.SizeUpButton = New System.Windows.Forms.Button()
        Me.SizeDownButton = New System.Windows.Forms.Button()
        Me.ControlGroupBox = New System.Windows.Forms.GroupBox()
        Me.MapColorDialog = New System.Windows.Forms.ColorDialog()
        Me.MapCloseButton = New System.Windows.Forms.Button()
        Me.ActionGroupBox = New System.Windows.Forms.GroupBox()
        Me.DisplayButton = New System.Windows.Forms.Button()
        Me.ChangeColorButton = New System.Windows.Forms.Button()
        Me.MapPropertyComboBox = New System.Windows.Forms.ComboBox()
        Me.MapTypeCombo = New System.Windows.Forms.ComboBox()
        Me.ItemCheckedListBox = New System.Windows.Forms.CheckedListBox()
        Me.AllItemCheckBox = New System.Windows.Forms.CheckBox()
        Me.ReverseButton = New System.Windows.Forms.Button()
        Me.ItemSelectionGroupBox = New System.Windows.Forms.GroupBox()
        Me.MapPropertyGroupBox = New System.Windows.Forms.GroupBox()
        CType(Me.MapPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlGroupBox.SuspendLayout()
        Me.ActionGroupBox.SuspendLayout()
        Me.ItemSelectionGroupBox.SuspendLayout()
        Me.MapPropertyGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapPicBox
        '
        Me.MapPicBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MapPicBox.BackColor = System.Drawing.Color.White
        Me.MapPicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MapPicBox.Location = New System.Drawing.Point(12, 40)
        Me.MapPicBox.Name = "MapPicBox"
        Me.MapPicBox.Size = New System.Drawing.Size(550, 550)
        Me.MapPicBox.TabIndex = 0
        Me.MapPicBox.TabStop = False
        '
        'DrawButton
        '
        Me.DrawButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DrawButton.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.DrawButton.Location = New System.Drawing.Point(6, 18)
        Me.DrawButton.Name = "DrawButton"
        Me.DrawButton.Size = New System.Drawing.Size(134, 49)
        Me.DrawButton.TabIndex = 1
        Me.DrawButton.UseVisualStyleBackColor = True
        '
        'MapCopyButton
        '
        Me.MapCopyButton.Location = New System.Drawing.Point(6, 70)
        Me.MapCopyButton.Name = "MapCopyButton"
        Me.MapCopyButton.Size = New System.Drawing.Size(134, 23)
        Me.MapCopyButton.TabIndex = 4
        Me.MapCopyButton.UseVisualStyleBackColor = True
        '
        'SizeLabel
        '
        Me.SizeLabel.AutoSize = True
        Me.SizeLabel.Location = New System.Drawing.Point(4, 82)
        Me.SizeLabel.Name = "SizeLabel"
        Me.SizeLabel.Size = New System.Drawing.Size(0, 12)
        Me.SizeLabel.TabIndex = 3
        '
        'SizeUpButton
        '
        Me.SizeUpButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SizeUpButton.Location = New System.Drawing.Point(115, 76)
        Me.SizeUpButton.Name = "SizeUpButton"
        Me.SizeUpButton.Size = New System.Drawing.Size(25, 23)
        Me.SizeUpButton.TabIndex = 5
        Me.SizeUpButton.Text = "▲"
        Me.SizeUpButton.UseVisualStyleBackColor = True
        '
        'SizeDownButton
        '
        Me.SizeDownButton.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SizeDownButton.Location = New System.Drawing.Point(89, 76)
        Me.SizeDownButton.Name = "SizeDownButton"
        Me.SizeDownButton.Size = New System.Drawing.Size(25, 23)
        Me.SizeDownButton.TabIndex = 4
        Me.SizeDownButton.Text = "▼"
        Me.SizeDownButton.UseVisualStyleBackColor = True
        '
        'ControlGroupBox
        '
        Me.ControlGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ControlGroupBox.Controls.Add(Me.DrawButton)
        Me.ControlGroupBox.Controls.Add(Me.MapCopyButton)
        Me.ControlGroupBox.Location = New System.Drawing.Point(568, 40)
        Me.ControlGroupBox.Name = "ControlGroupBox"
        Me.ControlGroupBox.Size = New System.Drawing.Size(146, 102)
        Me.ControlGroupBox.TabIndex = 1
        Me.ControlGroupBox.TabStop = False
        '
        'MapColorDialog
        '
        Me.MapColorDialog.AnyColor = True
        Me.MapColorDialog.FullOpen = True
        '
        'MapCloseButton
        '
        Me.MapCloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapCloseButton.Location = New System.Drawing.Point(568, 563)
        Me.MapCloseButton.Name = "MapCloseButton"
        Me.MapCloseButton.Size = New System.Drawing.Size(146, 23)
        Me.MapCloseButton.TabIndex = 7
        Me.MapCloseButton.UseVisualStyleBackColor = True
        '
        'ActionGroupBox
        '
        Me.ActionGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionGroupBox.Controls.Add(Me.DisplayButton)
        Me.ActionGroupBox.Controls.Add(Me.ChangeColorButton)
        Me.ActionGroupBox.Controls.Add(Me.SizeLabel)
        Me.ActionGroupBox.Controls.Add(Me.SizeDownButton)
        Me.ActionGroupBox.Controls.Add(Me.SizeUpButton)
        Me.ActionGroupBox.Location = New System.Drawing.Point(568, 450)
        Me.ActionGroupBox.Name = "ActionGroupBox"
        Me.ActionGroupBox.Size = New System.Drawing.Size(146, 107)
        Me.ActionGroupBox.TabIndex = 4
        Me.ActionGroupBox.TabStop = False
        '
        'DisplayButton
        '
        Me.DisplayButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DisplayButton.Location = New System.Drawing.Point(6, 18)
        Me.DisplayButton.Name = "DisplayButton"
        Me.DisplayButton.Size = New System.Drawing.Size(134, 23)
        Me.DisplayButton.TabIndex = 9
        Me.DisplayButton.UseVisualStyleBackColor = True
        '
        'ChangeColorButton
        '
        Me.ChangeColorButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChangeColorButton.Location = New System.Drawing.Point(6, 47)
        Me.ChangeColorButton.Name = "ChangeColorButton"
        Me.ChangeColorButton.Size = New System.Drawing.Size(134, 23)
        Me.ChangeColorButton.TabIndex = 2
        Me.ChangeColorButton.UseVisualStyleBackColor = True
        '
        'MapPropertyComboBox
        '
        Me.MapPropertyComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MapPropertyComboBox.FormattingEnabled = True
        Me.MapPropertyComboBox.Location = New System.Drawing.Point(6, 18)
        Me.MapPropertyComboBox.Name = "MapPropertyComboBox"
        Me.MapPropertyComboBox.Size = New System.Drawing.Size(134, 20)
        Me.MapPropertyComboBox.TabIndex = 1
        '
        'MapTypeCombo
        '
        Me.MapTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MapTypeCombo.FormattingEnabled = True
        Me.MapTypeCombo.Location = New System.Drawing.Point(12, 12)
        Me.MapTypeCombo.Name = "MapTypeCombo"
        Me.MapTypeCombo.Size = New System.Drawing.Size(140, 20)
        Me.MapTypeCombo.TabIndex = 1
        '
        'ItemCheckedListBox
        '
        Me.ItemCheckedListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ItemCheckedListBox.CheckOnClick = True
        Me.ItemCheckedListBox.FormattingEnabled = True
        Me.ItemCheckedListBox.Location = New System.Drawing.Point(6, 69)
        Me.ItemCheckedListBox.Name = "ItemCheckedListBox"
        Me.ItemCheckedListBox.Size = New System.Drawing.Size(134, 158)
        Me.ItemCheckedListBox.TabIndex = 3
        '
        'AllItemCheckBox
        '
        Me.AllItemCheckBox.AutoSize = True
        Me.AllItemCheckBox.Location = New System.Drawing.Point(6, 18)
        Me.AllItemCheckBox.Name = "AllItemCheckBox"
        Me.AllItemCheckBox.Size = New System.Drawing.Size(15, 14)
        Me.AllItemCheckBox.TabIndex = 1
        Me.AllItemCheckBox.UseVisualStyleBackColor = True
        '
        'ReverseButton
        '
        Me.ReverseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReverseButton.Location = New System.Drawing.Point(6, 40)
        Me.ReverseButton.Name = "ReverseButton"
        Me.ReverseButton.Size = New System.Drawing.Size(134, 23)
        Me.ReverseButton.TabIndex = 2
        Me.ReverseButton.UseVisualStyleBackColor = True
        '
        'ItemSelectionGroupBox
        '
        Me.ItemSelectionGroupBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemSelectionGroupBox.Controls.Add(Me.AllItemCheckBox)
        Me.ItemSelectionGroupBox.Controls.Add(Me.ItemCheckedListBox)
        Me.ItemSelectionGroupBox.Controls.Add(Me.ReverseButton)
        Me.ItemSelectionGroupBox.Location = New System.Drawing.Point(568, 148)
        Me.ItemSelectionGroupBox.Name = "ItemSelectionGroupBox"
        Me.ItemSelectionGroupBox.Size = New System.Drawing.Size(146, 240)
        Me.ItemSelectionGroupBox.TabIndex = 2
        Me.ItemSelectionGroupBox.TabStop = False
        '
        'MapPropertyGroupBox
        '
        Me.MapPropertyGroupBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapPropertyGroupBox.Controls.Add(Me.MapPropertyComboBox)
        Me.MapPropertyGroupBox.Location = New System.Drawing.Point(568, 394)
        Me.MapPropertyGroupBox.Name = "MapPropertyGroupBox"
        Me.MapPropertyGroupBox.Size = New System.Drawing.Size(146, 50)
        Me.MapPropertyGroupBox.TabIndex = 1
        Me.MapPropertyGroupBox.TabStop = False
        '
        'PicForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 597)
        Me.ControlBox = False
        Me.Controls.Add(Me.MapPropertyGroupBox)
        Me.Controls.Add(Me.ItemSelectionGroupBox)
        Me.Controls.Add(Me.MapTypeCombo)
        Me.Controls.Add(Me.ActionGroupBox)
        Me.Controls.Add(Me.MapCloseButton)
        Me.Controls.Add(Me.ControlGroupBox)
        Me.Controls.Add(Me.MapPicBox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(733, 613)
        Me.Name = "PicForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.MapPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlGroupBox.ResumeLayout(False)
        Me.ActionGroupBox.ResumeLayout(False)
        Me.ActionGroupBox.PerformLayout()
        Me.ItemSelectionGroupBox.ResumeLayout(False)
        Me.ItemSelectionGroupBox.PerformLayout()
        Me.MapPropertyGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MapPicBox As System.Windows.Forms.PictureBox
    Friend WithEvents DrawButton As System.Windows.Forms.Button
    Friend WithEvents MapCopyButton As System.Windows.Forms.Button
    Friend WithEvents SizeLabel As System.Windows.Forms.Label
    Friend WithEvents SizeUpButton As System.Windows.Forms.Button
    Friend WithEvents SizeDownButton As System.Windows.Forms.Button
    Friend WithEvents ControlGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MapColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents MapCloseButton As System.Windows.Forms.Button
    Friend WithEvents ActionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MapTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents MapPropertyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ItemCheckedListBox As System.Windows.Forms.CheckedListBox
    Friend WithEvents AllItemCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ReverseButton As System.Windows.Forms.Button
    Friend WithEvents ChangeColorButton As System.Windows.Forms.Button
    Friend WithEvents ItemSelectionGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MapPropertyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents DisplayButton As System.Windows.Forms.Button
End Class
