<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDetail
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDetail))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnOrder = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.CheckBui = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioKoku = New System.Windows.Forms.RadioButton()
        Me.RadioWaku = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioSekisan = New System.Windows.Forms.RadioButton()
        Me.RadioKutai = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LabelMemo = New System.Windows.Forms.Label()
        Me.PanelCrude = New System.Windows.Forms.Panel()
        Me.DgvCrude = New System.Windows.Forms.DataGridView()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelFloor = New System.Windows.Forms.Panel()
        Me.DgvFloor = New System.Windows.Forms.DataGridView()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintDocumentProject = New System.Drawing.Printing.PrintDocument()
        Me.LabelProjName = New System.Windows.Forms.Label()
        Me.TextMemo = New PrjMng.ExTextBox()
        Me.Btn3D = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelCrude.SuspendLayout()
        CType(Me.DgvCrude, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFloor.SuspendLayout()
        CType(Me.DgvFloor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnOrder)
        Me.GroupBox1.Controls.Add(Me.BtnPrint)
        Me.GroupBox1.Controls.Add(Me.CheckBui)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(643, 75)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(237, 294)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷"
        '
        'BtnOrder
        '
        Me.BtnOrder.Location = New System.Drawing.Point(140, 162)
        Me.BtnOrder.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnOrder.Name = "BtnOrder"
        Me.BtnOrder.Size = New System.Drawing.Size(84, 32)
        Me.BtnOrder.TabIndex = 10
        Me.BtnOrder.TabStop = False
        Me.BtnOrder.Text = "出力順設定"
        Me.BtnOrder.UseVisualStyleBackColor = True
        '
        'BtnPrint
        '
        Me.BtnPrint.Location = New System.Drawing.Point(50, 213)
        Me.BtnPrint.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(140, 60)
        Me.BtnPrint.TabIndex = 5
        Me.BtnPrint.TabStop = False
        Me.BtnPrint.Text = "印刷"
        Me.BtnPrint.UseVisualStyleBackColor = True
        '
        'CheckBui
        '
        Me.CheckBui.AutoSize = True
        Me.CheckBui.Location = New System.Drawing.Point(24, 162)
        Me.CheckBui.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CheckBui.Name = "CheckBui"
        Me.CheckBui.Size = New System.Drawing.Size(63, 22)
        Me.CheckBui.TabIndex = 4
        Me.CheckBui.Text = "部位別"
        Me.CheckBui.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioKoku)
        Me.GroupBox3.Controls.Add(Me.RadioWaku)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 94)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(200, 60)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "枠種/工区"
        '
        'RadioKoku
        '
        Me.RadioKoku.AutoSize = True
        Me.RadioKoku.Location = New System.Drawing.Point(120, 25)
        Me.RadioKoku.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioKoku.Name = "RadioKoku"
        Me.RadioKoku.Size = New System.Drawing.Size(50, 22)
        Me.RadioKoku.TabIndex = 2
        Me.RadioKoku.Text = "工区"
        Me.RadioKoku.UseVisualStyleBackColor = True
        '
        'RadioWaku
        '
        Me.RadioWaku.AutoSize = True
        Me.RadioWaku.Checked = True
        Me.RadioWaku.Location = New System.Drawing.Point(30, 25)
        Me.RadioWaku.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioWaku.Name = "RadioWaku"
        Me.RadioWaku.Size = New System.Drawing.Size(50, 22)
        Me.RadioWaku.TabIndex = 1
        Me.RadioWaku.TabStop = True
        Me.RadioWaku.Text = "枠種"
        Me.RadioWaku.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioSekisan)
        Me.GroupBox2.Controls.Add(Me.RadioKutai)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 26)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(200, 60)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "躯体/積算"
        '
        'RadioSekisan
        '
        Me.RadioSekisan.AutoSize = True
        Me.RadioSekisan.Location = New System.Drawing.Point(120, 25)
        Me.RadioSekisan.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioSekisan.Name = "RadioSekisan"
        Me.RadioSekisan.Size = New System.Drawing.Size(50, 22)
        Me.RadioSekisan.TabIndex = 2
        Me.RadioSekisan.Text = "積算"
        Me.RadioSekisan.UseVisualStyleBackColor = True
        '
        'RadioKutai
        '
        Me.RadioKutai.AutoSize = True
        Me.RadioKutai.Checked = True
        Me.RadioKutai.Location = New System.Drawing.Point(30, 25)
        Me.RadioKutai.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioKutai.Name = "RadioKutai"
        Me.RadioKutai.Size = New System.Drawing.Size(50, 22)
        Me.RadioKutai.TabIndex = 1
        Me.RadioKutai.TabStop = True
        Me.RadioKutai.Text = "躯体"
        Me.RadioKutai.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(30, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "プロジェクト名"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(693, 469)
        Me.BtnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(140, 45)
        Me.BtnClose.TabIndex = 9
        Me.BtnClose.TabStop = False
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'LabelMemo
        '
        Me.LabelMemo.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMemo.Location = New System.Drawing.Point(30, 400)
        Me.LabelMemo.Name = "LabelMemo"
        Me.LabelMemo.Size = New System.Drawing.Size(100, 20)
        Me.LabelMemo.TabIndex = 7
        Me.LabelMemo.Text = "メモ"
        Me.LabelMemo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PanelCrude
        '
        Me.PanelCrude.BackColor = System.Drawing.SystemColors.Control
        Me.PanelCrude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCrude.Controls.Add(Me.DgvCrude)
        Me.PanelCrude.Location = New System.Drawing.Point(30, 321)
        Me.PanelCrude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelCrude.Name = "PanelCrude"
        Me.PanelCrude.Size = New System.Drawing.Size(592, 66)
        Me.PanelCrude.TabIndex = 3
        '
        'DgvCrude
        '
        Me.DgvCrude.AllowUserToAddRows = False
        Me.DgvCrude.AllowUserToDeleteRows = False
        Me.DgvCrude.AllowUserToResizeColumns = False
        Me.DgvCrude.AllowUserToResizeRows = False
        Me.DgvCrude.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvCrude.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("メイリオ", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvCrude.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvCrude.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DgvCrude.ColumnHeadersVisible = False
        Me.DgvCrude.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column21, Me.Column23, Me.Column24})
        Me.DgvCrude.Location = New System.Drawing.Point(2, 2)
        Me.DgvCrude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvCrude.MultiSelect = False
        Me.DgvCrude.Name = "DgvCrude"
        Me.DgvCrude.RowHeadersVisible = False
        Me.DgvCrude.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvCrude.RowTemplate.Height = 21
        Me.DgvCrude.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvCrude.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvCrude.Size = New System.Drawing.Size(564, 45)
        Me.DgvCrude.StandardTab = True
        Me.DgvCrude.TabIndex = 0
        '
        'Column21
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column21.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column21.FillWeight = 80.0!
        Me.Column21.HeaderText = "階"
        Me.Column21.Name = "Column21"
        Me.Column21.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column21.Width = 80
        '
        'Column23
        '
        Me.Column23.FillWeight = 400.0!
        Me.Column23.HeaderText = "パス名"
        Me.Column23.Name = "Column23"
        Me.Column23.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column23.Width = 400
        '
        'Column24
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column24.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column24.FillWeight = 80.0!
        Me.Column24.HeaderText = "階高"
        Me.Column24.Name = "Column24"
        Me.Column24.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column24.Width = 80
        '
        'PanelFloor
        '
        Me.PanelFloor.BackColor = System.Drawing.SystemColors.Control
        Me.PanelFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFloor.Controls.Add(Me.DgvFloor)
        Me.PanelFloor.Location = New System.Drawing.Point(30, 85)
        Me.PanelFloor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelFloor.Name = "PanelFloor"
        Me.PanelFloor.Size = New System.Drawing.Size(592, 233)
        Me.PanelFloor.TabIndex = 2
        '
        'DgvFloor
        '
        Me.DgvFloor.AllowUserToAddRows = False
        Me.DgvFloor.AllowUserToDeleteRows = False
        Me.DgvFloor.AllowUserToResizeColumns = False
        Me.DgvFloor.AllowUserToResizeRows = False
        Me.DgvFloor.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvFloor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("メイリオ", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvFloor.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DgvFloor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DgvFloor.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column11, Me.Column13, Me.Column14})
        Me.DgvFloor.Location = New System.Drawing.Point(2, 2)
        Me.DgvFloor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvFloor.MultiSelect = False
        Me.DgvFloor.Name = "DgvFloor"
        Me.DgvFloor.RowHeadersVisible = False
        Me.DgvFloor.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvFloor.RowTemplate.Height = 21
        Me.DgvFloor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvFloor.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvFloor.Size = New System.Drawing.Size(564, 196)
        Me.DgvFloor.StandardTab = True
        Me.DgvFloor.TabIndex = 0
        '
        'Column11
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column11.FillWeight = 80.0!
        Me.Column11.HeaderText = "階"
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.Width = 80
        '
        'Column13
        '
        Me.Column13.FillWeight = 400.0!
        Me.Column13.HeaderText = "パス"
        Me.Column13.Name = "Column13"
        Me.Column13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.Width = 400
        '
        'Column14
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column14.FillWeight = 80.0!
        Me.Column14.HeaderText = "階高"
        Me.Column14.Name = "Column14"
        Me.Column14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.Width = 80
        '
        'LabelProjName
        '
        Me.LabelProjName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelProjName.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelProjName.Location = New System.Drawing.Point(30, 44)
        Me.LabelProjName.Name = "LabelProjName"
        Me.LabelProjName.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelProjName.Size = New System.Drawing.Size(445, 28)
        Me.LabelProjName.TabIndex = 10
        Me.LabelProjName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextMemo
        '
        Me.TextMemo.BackColor = System.Drawing.Color.AliceBlue
        Me.TextMemo.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextMemo.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextMemo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextMemo.Location = New System.Drawing.Point(30, 425)
        Me.TextMemo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextMemo.Multiline = True
        Me.TextMemo.Name = "TextMemo"
        Me.TextMemo.Size = New System.Drawing.Size(592, 89)
        Me.TextMemo.TabIndex = 8
        Me.TextMemo.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'Btn3D
        '
        Me.Btn3D.Location = New System.Drawing.Point(693, 391)
        Me.Btn3D.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Btn3D.Name = "Btn3D"
        Me.Btn3D.Size = New System.Drawing.Size(140, 54)
        Me.Btn3D.TabIndex = 5
        Me.Btn3D.TabStop = False
        Me.Btn3D.Text = "３Ｄ表示"
        Me.Btn3D.UseVisualStyleBackColor = True
        '
        'FormDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 554)
        Me.Controls.Add(Me.LabelProjName)
        Me.Controls.Add(Me.Btn3D)
        Me.Controls.Add(Me.PanelCrude)
        Me.Controls.Add(Me.PanelFloor)
        Me.Controls.Add(Me.TextMemo)
        Me.Controls.Add(Me.LabelMemo)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "FormDetail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "プロジェクト詳細"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelCrude.ResumeLayout(False)
        CType(Me.DgvCrude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFloor.ResumeLayout(False)
        CType(Me.DgvFloor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents Btn3D As System.Windows.Forms.Button
    Private WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Private WithEvents LabelMemo As Label
    Private WithEvents TextMemo As ExTextBox
    Private WithEvents PanelCrude As Panel
    Private WithEvents DgvCrude As DataGridView
    Private WithEvents PanelFloor As Panel
    Private WithEvents DgvFloor As DataGridView
    Friend WithEvents Column21 As DataGridViewTextBoxColumn
    Friend WithEvents Column23 As DataGridViewTextBoxColumn
    Friend WithEvents Column24 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents PrintDocumentProject As System.Drawing.Printing.PrintDocument
    Private WithEvents GroupBox1 As GroupBox
    Private WithEvents CheckBui As CheckBox
    Private WithEvents GroupBox3 As GroupBox
    Private WithEvents RadioKoku As RadioButton
    Private WithEvents RadioWaku As RadioButton
    Private WithEvents GroupBox2 As GroupBox
    Private WithEvents RadioKutai As RadioButton
    Friend WithEvents RadioSekisan As RadioButton
    Friend WithEvents BtnOrder As Button
    Private WithEvents LabelProjName As Label
    Friend WithEvents PanelPage As Panel
End Class
