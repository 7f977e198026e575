<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectionForm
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectionForm))
        Me.CheckAllItemRadio = New System.Windows.Forms.RadioButton()
        Me.UncheckAllItemRadio = New System.Windows.Forms.RadioButton()
        Me.ItemSelectSetButton = New System.Windows.Forms.Button()
        Me.Data11Button = New System.Windows.Forms.Button()
        Me.Data11GridView = New System.Windows.Forms.DataGridView()
        Me.ItemSelectionGridView = New System.Windows.Forms.DataGridView()
        Me.ItemSelectionCheckBoxColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ItemLabelColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ItemSelectionLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.MissIndicatorToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ItemSelectReturnButton = New System.Windows.Forms.Button()
        CType(Me.Data11GridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemSelectionGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckAllItemRadio
        '
        Me.CheckAllItemRadio.AutoSize = True
        Me.CheckAllItemRadio.Checked = True
        Me.CheckAllItemRadio.Location = New System.Drawing.Point(421, 13)
        Me.CheckAllItemRadio.Name = "CheckAllItemRadio"
        Me.CheckAllItemRadio.Size = New System.Drawing.Size(14, 13)
        Me.CheckAllItemRadio.TabIndex = 6
        Me.CheckAllItemRadio.TabStop = True
        Me.CheckAllItemRadio.UseVisualStyleBackColor = True
        '
        'UncheckAllItemRadio
        '
        Me.UncheckAllItemRadio.AutoSize = True
        Me.UncheckAllItemRadio.Location = New System.Drawing.Point(421, 35)
        Me.UncheckAllItemRadio.Name = "UncheckAllItemRadio"
        Me.UncheckAllItemRadio.Size = New System.Drawing.Size(14, 13)
        Me.UncheckAllItemRadio.TabIndex = 7
        Me.UncheckAllItemRadio.UseVisualStyleBackColor = True
        '
        'ItemSelectSetButton
        '
        Me.ItemSelectSetButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemSelectSetButton.Location = New System.Drawing.Point(761, 378)
        Me.ItemSelectSetButton.Name = "ItemSelectSetButton"
        Me.ItemSelectSetButton.Size = New System.Drawing.Size(75, 23)
        Me.ItemSelectSetButton.TabIndex = 9
        Me.ItemSelectSetButton.UseVisualStyleBackColor = True
        '
        'Data11Button
        '
        Me.Data11Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Data11Button.Location = New System.Drawing.Point(340, 378)
        Me.Data11Button.Name = "Data11Button"
        Me.Data11Button.Size = New System.Drawing.Size(75, 23)
        Me.Data11Button.TabIndex = 4
        Me.Data11Button.UseVisualStyleBackColor = True
        '
        'Data11GridView
        '
        Me.Data11GridView.AllowUserToAddRows = False
        Me.Data11GridView.AllowUserToDeleteRows = False
        Me.Data11GridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Data11GridView.BackgroundColor = System.Drawing.Color.White
        Me.Data11GridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data11GridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Data11GridView.ColumnHeadersHeight = 25
        Me.Data11GridView.ColumnHeadersVisible = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Data11GridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.Data11GridView.EnableHeadersVisualStyles = False
        Me.Data11GridView.Location = New System.Drawing.Point(0, 57)
        Me.Data11GridView.Name = "Data11GridView"
        Me.Data11GridView.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Data11GridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Data11GridView.RowHeadersVisible = False
        Me.Data11GridView.RowHeadersWidth = 100
        Me.Data11GridView.RowTemplate.Height = 21
        Me.Data11GridView.Size = New System.Drawing.Size(415, 310)
        Me.Data11GridView.TabIndex = 3
        '
        'ItemSelectionGridView
        '
        Me.ItemSelectionGridView.AllowUserToAddRows = False
        Me.ItemSelectionGridView.AllowUserToDeleteRows = False
        Me.ItemSelectionGridView.AllowUserToResizeRows = False
        Me.ItemSelectionGridView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ItemSelectionGridView.BackgroundColor = System.Drawing.Color.White
        Me.ItemSelectionGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ItemSelectionGridView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.NullValue = Nothing
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemSelectionGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.ItemSelectionGridView.ColumnHeadersHeight = 25
        Me.ItemSelectionGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ItemSelectionCheckBoxColumn, Me.ItemLabelColumn})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ItemSelectionGridView.DefaultCellStyle = DataGridViewCellStyle5
        Me.ItemSelectionGridView.Location = New System.Drawing.Point(421, 57)
        Me.ItemSelectionGridView.MultiSelect = False
        Me.ItemSelectionGridView.Name = "ItemSelectionGridView"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ItemSelectionGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.ItemSelectionGridView.RowHeadersVisible = False
        Me.ItemSelectionGridView.RowTemplate.Height = 21
        Me.ItemSelectionGridView.Size = New System.Drawing.Size(415, 310)
        Me.ItemSelectionGridView.TabIndex = 8
        '
        'ItemSelectionCheckBoxColumn
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.NullValue = False
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.White
        Me.ItemSelectionCheckBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ItemSelectionCheckBoxColumn.FalseValue = "0"
        Me.ItemSelectionCheckBoxColumn.Frozen = True
        Me.ItemSelectionCheckBoxColumn.HeaderText = ""
        Me.ItemSelectionCheckBoxColumn.Name = "ItemSelectionCheckBoxColumn"
        Me.ItemSelectionCheckBoxColumn.ReadOnly = True
        Me.ItemSelectionCheckBoxColumn.TrueValue = "1"
        Me.ItemSelectionCheckBoxColumn.Width = 25
        '
        'ItemLabelColumn
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        Me.ItemLabelColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.ItemLabelColumn.Frozen = True
        Me.ItemLabelColumn.HeaderText = ""
        Me.ItemLabelColumn.MinimumWidth = 25
        Me.ItemLabelColumn.Name = "ItemLabelColumn"
        Me.ItemLabelColumn.ReadOnly = True
        Me.ItemLabelColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ItemSelectionLinkLabel
        '
        Me.ItemSelectionLinkLabel.AutoSize = True
        Me.ItemSelectionLinkLabel.Location = New System.Drawing.Point(10, 13)
        Me.ItemSelectionLinkLabel.Name = "ItemSelectionLinkLabel"
        Me.ItemSelectionLinkLabel.Size = New System.Drawing.Size(33, 12)
        Me.ItemSelectionLinkLabel.TabIndex = 8
        Me.ItemSelectionLinkLabel.TabStop = True
        Me.ItemSelectionLinkLabel.Text = "HELP"
        '
        'ItemSelectReturnButton
        '
        Me.ItemSelectReturnButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ItemSelectReturnButton.Location = New System.Drawing.Point(12, 378)
        Me.ItemSelectReturnButton.Name = "ItemSelectReturnButton"
        Me.ItemSelectReturnButton.Size = New System.Drawing.Size(75, 23)
        Me.ItemSelectReturnButton.TabIndex = 10
        Me.ItemSelectReturnButton.UseVisualStyleBackColor = True
        '
        'SelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(848, 407)
        Me.ControlBox = False
        Me.Controls.Add(Me.ItemSelectReturnButton)
        Me.Controls.Add(Me.ItemSelectionLinkLabel)
        Me.Controls.Add(Me.ItemSelectionGridView)
        Me.Controls.Add(Me.Data11GridView)
        Me.Controls.Add(Me.Data11Button)
        Me.Controls.Add(Me.ItemSelectSetButton)
        Me.Controls.Add(Me.UncheckAllItemRadio)
        Me.Controls.Add(Me.CheckAllItemRadio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SelectionForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.Data11GridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemSelectionGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckAllItemRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UncheckAllItemRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ItemSelectSetButton As System.Windows.Forms.Button
    Friend WithEvents Data11Button As System.Windows.Forms.Button
    Friend WithEvents Data11GridView As System.Windows.Forms.DataGridView
    Friend WithEvents ItemSelectionGridView As System.Windows.Forms.DataGridView
    Friend WithEvents ItemSelectionLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents MissIndicatorToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ItemSelectReturnButton As System.Windows.Forms.Button
    Friend WithEvents ItemSelectionCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ItemLabelColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
