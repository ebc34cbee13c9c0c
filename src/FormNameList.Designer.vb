<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNameList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormNameList))
        Me.BtnShuU = New System.Windows.Forms.Button()
        Me.BtnShuD = New System.Windows.Forms.Button()
        Me.PanelShuName1 = New System.Windows.Forms.Panel()
        Me.DgvShuName = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelShuName2 = New System.Windows.Forms.Panel()
        Me.PanelKouName1 = New System.Windows.Forms.Panel()
        Me.DgvKouName = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelKouName2 = New System.Windows.Forms.Panel()
        Me.BtnKouU = New System.Windows.Forms.Button()
        Me.BtnKouD = New System.Windows.Forms.Button()
        Me.PanelBuiName2 = New System.Windows.Forms.Panel()
        Me.BtnBuiU = New System.Windows.Forms.Button()
        Me.BtnBuiD = New System.Windows.Forms.Button()
        Me.PanelBuiName1 = New System.Windows.Forms.Panel()
        Me.DgvBuiName = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.PanelShuName1.SuspendLayout()
        CType(Me.DgvShuName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelShuName2.SuspendLayout()
        Me.PanelKouName1.SuspendLayout()
        CType(Me.DgvKouName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelKouName2.SuspendLayout()
        Me.PanelBuiName2.SuspendLayout()
        Me.PanelBuiName1.SuspendLayout()
        CType(Me.DgvBuiName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnShuU
        '
        Me.BtnShuU.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnShuU.Enabled = False
        Me.BtnShuU.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnShuU.Location = New System.Drawing.Point(0, 0)
        Me.BtnShuU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnShuU.Name = "BtnShuU"
        Me.BtnShuU.Size = New System.Drawing.Size(90, 28)
        Me.BtnShuU.TabIndex = 3
        Me.BtnShuU.TabStop = False
        Me.BtnShuU.Text = "上へ"
        Me.BtnShuU.UseVisualStyleBackColor = True
        '
        'BtnShuD
        '
        Me.BtnShuD.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnShuD.Enabled = False
        Me.BtnShuD.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnShuD.Location = New System.Drawing.Point(142, 0)
        Me.BtnShuD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnShuD.Name = "BtnShuD"
        Me.BtnShuD.Size = New System.Drawing.Size(90, 28)
        Me.BtnShuD.TabIndex = 4
        Me.BtnShuD.TabStop = False
        Me.BtnShuD.Text = "下へ"
        Me.BtnShuD.UseVisualStyleBackColor = True
        '
        'PanelShuName1
        '
        Me.PanelShuName1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelShuName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelShuName1.Controls.Add(Me.DgvShuName)
        Me.PanelShuName1.Location = New System.Drawing.Point(29, 18)
        Me.PanelShuName1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelShuName1.Name = "PanelShuName1"
        Me.PanelShuName1.Size = New System.Drawing.Size(233, 386)
        Me.PanelShuName1.TabIndex = 5
        '
        'DgvShuName
        '
        Me.DgvShuName.AllowUserToAddRows = False
        Me.DgvShuName.AllowUserToDeleteRows = False
        Me.DgvShuName.AllowUserToResizeColumns = False
        Me.DgvShuName.AllowUserToResizeRows = False
        Me.DgvShuName.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvShuName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvShuName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvShuName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        Me.DgvShuName.Location = New System.Drawing.Point(2, 2)
        Me.DgvShuName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvShuName.MultiSelect = False
        Me.DgvShuName.Name = "DgvShuName"
        Me.DgvShuName.ReadOnly = True
        Me.DgvShuName.RowHeadersVisible = False
        Me.DgvShuName.RowTemplate.Height = 21
        Me.DgvShuName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvShuName.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvShuName.Size = New System.Drawing.Size(205, 363)
        Me.DgvShuName.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.FillWeight = 200.0!
        Me.Column1.HeaderText = "枠種"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 200
        '
        'PanelShuName2
        '
        Me.PanelShuName2.BackColor = System.Drawing.SystemColors.Control
        Me.PanelShuName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelShuName2.Controls.Add(Me.BtnShuU)
        Me.PanelShuName2.Controls.Add(Me.BtnShuD)
        Me.PanelShuName2.Location = New System.Drawing.Point(28, 407)
        Me.PanelShuName2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelShuName2.Name = "PanelShuName2"
        Me.PanelShuName2.Size = New System.Drawing.Size(234, 30)
        Me.PanelShuName2.TabIndex = 6
        '
        'PanelKouName1
        '
        Me.PanelKouName1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelKouName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelKouName1.Controls.Add(Me.DgvKouName)
        Me.PanelKouName1.Location = New System.Drawing.Point(268, 18)
        Me.PanelKouName1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelKouName1.Name = "PanelKouName1"
        Me.PanelKouName1.Size = New System.Drawing.Size(233, 386)
        Me.PanelKouName1.TabIndex = 7
        '
        'DgvKouName
        '
        Me.DgvKouName.AllowUserToAddRows = False
        Me.DgvKouName.AllowUserToDeleteRows = False
        Me.DgvKouName.AllowUserToResizeColumns = False
        Me.DgvKouName.AllowUserToResizeRows = False
        Me.DgvKouName.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvKouName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvKouName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKouName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.DgvKouName.Location = New System.Drawing.Point(2, 2)
        Me.DgvKouName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvKouName.MultiSelect = False
        Me.DgvKouName.Name = "DgvKouName"
        Me.DgvKouName.ReadOnly = True
        Me.DgvKouName.RowHeadersVisible = False
        Me.DgvKouName.RowTemplate.Height = 21
        Me.DgvKouName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvKouName.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvKouName.Size = New System.Drawing.Size(205, 363)
        Me.DgvKouName.TabIndex = 1
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "工区"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'PanelKouName2
        '
        Me.PanelKouName2.BackColor = System.Drawing.SystemColors.Control
        Me.PanelKouName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelKouName2.Controls.Add(Me.BtnKouU)
        Me.PanelKouName2.Controls.Add(Me.BtnKouD)
        Me.PanelKouName2.Location = New System.Drawing.Point(267, 407)
        Me.PanelKouName2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelKouName2.Name = "PanelKouName2"
        Me.PanelKouName2.Size = New System.Drawing.Size(234, 30)
        Me.PanelKouName2.TabIndex = 8
        '
        'BtnKouU
        '
        Me.BtnKouU.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnKouU.Enabled = False
        Me.BtnKouU.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnKouU.Location = New System.Drawing.Point(0, 0)
        Me.BtnKouU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnKouU.Name = "BtnKouU"
        Me.BtnKouU.Size = New System.Drawing.Size(90, 28)
        Me.BtnKouU.TabIndex = 3
        Me.BtnKouU.TabStop = False
        Me.BtnKouU.Text = "上へ"
        Me.BtnKouU.UseVisualStyleBackColor = True
        '
        'BtnKouD
        '
        Me.BtnKouD.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnKouD.Enabled = False
        Me.BtnKouD.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnKouD.Location = New System.Drawing.Point(142, 0)
        Me.BtnKouD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnKouD.Name = "BtnKouD"
        Me.BtnKouD.Size = New System.Drawing.Size(90, 28)
        Me.BtnKouD.TabIndex = 4
        Me.BtnKouD.TabStop = False
        Me.BtnKouD.Text = "下へ"
        Me.BtnKouD.UseVisualStyleBackColor = True
        '
        'PanelBuiName2
        '
        Me.PanelBuiName2.BackColor = System.Drawing.SystemColors.Control
        Me.PanelBuiName2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBuiName2.Controls.Add(Me.BtnBuiU)
        Me.PanelBuiName2.Controls.Add(Me.BtnBuiD)
        Me.PanelBuiName2.Location = New System.Drawing.Point(507, 407)
        Me.PanelBuiName2.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelBuiName2.Name = "PanelBuiName2"
        Me.PanelBuiName2.Size = New System.Drawing.Size(233, 30)
        Me.PanelBuiName2.TabIndex = 10
        '
        'BtnBuiU
        '
        Me.BtnBuiU.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnBuiU.Enabled = False
        Me.BtnBuiU.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnBuiU.Location = New System.Drawing.Point(0, 0)
        Me.BtnBuiU.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBuiU.Name = "BtnBuiU"
        Me.BtnBuiU.Size = New System.Drawing.Size(90, 28)
        Me.BtnBuiU.TabIndex = 3
        Me.BtnBuiU.TabStop = False
        Me.BtnBuiU.Text = "上へ"
        Me.BtnBuiU.UseVisualStyleBackColor = True
        '
        'BtnBuiD
        '
        Me.BtnBuiD.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnBuiD.Enabled = False
        Me.BtnBuiD.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnBuiD.Location = New System.Drawing.Point(141, 0)
        Me.BtnBuiD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBuiD.Name = "BtnBuiD"
        Me.BtnBuiD.Size = New System.Drawing.Size(90, 28)
        Me.BtnBuiD.TabIndex = 4
        Me.BtnBuiD.TabStop = False
        Me.BtnBuiD.Text = "下へ"
        Me.BtnBuiD.UseVisualStyleBackColor = True
        '
        'PanelBuiName1
        '
        Me.PanelBuiName1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelBuiName1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelBuiName1.Controls.Add(Me.DgvBuiName)
        Me.PanelBuiName1.Location = New System.Drawing.Point(507, 18)
        Me.PanelBuiName1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.PanelBuiName1.Name = "PanelBuiName1"
        Me.PanelBuiName1.Size = New System.Drawing.Size(233, 386)
        Me.PanelBuiName1.TabIndex = 9
        '
        'DgvBuiName
        '
        Me.DgvBuiName.AllowUserToAddRows = False
        Me.DgvBuiName.AllowUserToDeleteRows = False
        Me.DgvBuiName.AllowUserToResizeColumns = False
        Me.DgvBuiName.AllowUserToResizeRows = False
        Me.DgvBuiName.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvBuiName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvBuiName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvBuiName.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2})
        Me.DgvBuiName.Location = New System.Drawing.Point(2, 2)
        Me.DgvBuiName.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvBuiName.MultiSelect = False
        Me.DgvBuiName.Name = "DgvBuiName"
        Me.DgvBuiName.ReadOnly = True
        Me.DgvBuiName.RowHeadersVisible = False
        Me.DgvBuiName.RowTemplate.Height = 21
        Me.DgvBuiName.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvBuiName.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvBuiName.Size = New System.Drawing.Size(205, 363)
        Me.DgvBuiName.TabIndex = 1
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "部位"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 200
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnClose.Location = New System.Drawing.Point(758, 337)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(107, 47)
        Me.BtnClose.TabIndex = 11
        Me.BtnClose.TabStop = False
        Me.BtnClose.Text = "キャンセル"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnSave.Location = New System.Drawing.Point(758, 66)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(107, 47)
        Me.BtnSave.TabIndex = 12
        Me.BtnSave.TabStop = False
        Me.BtnSave.Text = "設定する"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'FormNameList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 464)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.PanelBuiName2)
        Me.Controls.Add(Me.PanelBuiName1)
        Me.Controls.Add(Me.PanelKouName2)
        Me.Controls.Add(Me.PanelKouName1)
        Me.Controls.Add(Me.PanelShuName2)
        Me.Controls.Add(Me.PanelShuName1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNameList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "出力順設定"
        Me.PanelShuName1.ResumeLayout(False)
        CType(Me.DgvShuName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelShuName2.ResumeLayout(False)
        Me.PanelKouName1.ResumeLayout(False)
        CType(Me.DgvKouName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelKouName2.ResumeLayout(False)
        Me.PanelBuiName2.ResumeLayout(False)
        Me.PanelBuiName1.ResumeLayout(False)
        CType(Me.DgvBuiName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnShuU As System.Windows.Forms.Button
    Friend WithEvents BtnShuD As System.Windows.Forms.Button
    Private WithEvents PanelShuName1 As System.Windows.Forms.Panel
    Private WithEvents DgvShuName As System.Windows.Forms.DataGridView
    Private WithEvents PanelShuName2 As System.Windows.Forms.Panel
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents PanelKouName1 As System.Windows.Forms.Panel
    Private WithEvents DgvKouName As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Private WithEvents PanelKouName2 As System.Windows.Forms.Panel
    Friend WithEvents BtnKouU As System.Windows.Forms.Button
    Friend WithEvents BtnKouD As System.Windows.Forms.Button
    Private WithEvents PanelBuiName2 As System.Windows.Forms.Panel
    Friend WithEvents BtnBuiU As System.Windows.Forms.Button
    Friend WithEvents BtnBuiD As System.Windows.Forms.Button
    Private WithEvents PanelBuiName1 As System.Windows.Forms.Panel
    Private WithEvents DgvBuiName As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
End Class
