<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class monitorform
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
        Me.counterlabel = New System.Windows.Forms.Label()
        Me.stopbutton = New System.Windows.Forms.Button()
        Me.stressvalue = New System.Windows.Forms.Label()
        Me.ParamGridView = New System.Windows.Forms.DataGridView()
        CType(Me.ParamGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'counterlabel
        '
        Me.counterlabel.AutoSize = True
        Me.counterlabel.Location = New System.Drawing.Point(10, 41)
        Me.counterlabel.Name = "counterlabel"
        Me.counterlabel.Size = New System.Drawing.Size(43, 12)
        Me.counterlabel.TabIndex = 5
        Me.counterlabel.Text = "counter"
        '
        'stopbutton
        '
        Me.stopbutton.Location = New System.Drawing.Point(12, 12)
        Me.stopbutton.Name = "stopbutton"
        Me.stopbutton.Size = New System.Drawing.Size(75, 23)
        Me.stopbutton.TabIndex = 4
        Me.stopbutton.Text = "Stop"
        Me.stopbutton.UseVisualStyleBackColor = True
        '
        'stressvalue
        '
        Me.stressvalue.AutoSize = True
        Me.stressvalue.Location = New System.Drawing.Point(10, 62)
        Me.stressvalue.Name = "stressvalue"
        Me.stressvalue.Size = New System.Drawing.Size(64, 12)
        Me.stressvalue.TabIndex = 3
        Me.stressvalue.Text = "stressvalue"
        '
        'ParamGridView
        '
        Me.ParamGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParamGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ParamGridView.ColumnHeadersVisible = False
        Me.ParamGridView.Location = New System.Drawing.Point(12, 77)
        Me.ParamGridView.Name = "ParamGridView"
        Me.ParamGridView.RowHeadersVisible = False
        Me.ParamGridView.RowTemplate.Height = 21
        Me.ParamGridView.Size = New System.Drawing.Size(506, 321)
        Me.ParamGridView.TabIndex = 6
        '
        'monitorform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 410)
        Me.Controls.Add(Me.ParamGridView)
        Me.Controls.Add(Me.counterlabel)
        Me.Controls.Add(Me.stopbutton)
        Me.Controls.Add(Me.stressvalue)
        Me.Name = "monitorform"
        Me.Text = "Monitor Form"
        CType(Me.ParamGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents counterlabel As System.Windows.Forms.Label
    Friend WithEvents stopbutton As System.Windows.Forms.Button
    Friend WithEvents stressvalue As System.Windows.Forms.Label
    Friend WithEvents ParamGridView As System.Windows.Forms.DataGridView
End Class
