<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPorjectList
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPorjectList))
        Me.BtnNew = New System.Windows.Forms.Button()
        Me.BtnOpen = New System.Windows.Forms.Button()
        Me.BtnMod = New System.Windows.Forms.Button()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnSetting = New System.Windows.Forms.Button()
        Me.DgvProjectList = New System.Windows.Forms.DataGridView()
        Me.No = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelProjectList = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.DgvProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelProjectList.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnNew
        '
        Me.BtnNew.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnNew.Location = New System.Drawing.Point(27, 438)
        Me.BtnNew.Name = "BtnNew"
        Me.BtnNew.Size = New System.Drawing.Size(154, 51)
        Me.BtnNew.TabIndex = 3
        Me.BtnNew.TabStop = False
        Me.BtnNew.Text = "プロジェクトを作成"
        Me.BtnNew.UseVisualStyleBackColor = True
        '
        'BtnOpen
        '
        Me.BtnOpen.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnOpen.Location = New System.Drawing.Point(709, 186)
        Me.BtnOpen.Name = "BtnOpen"
        Me.BtnOpen.Size = New System.Drawing.Size(154, 50)
        Me.BtnOpen.TabIndex = 2
        Me.BtnOpen.TabStop = False
        Me.BtnOpen.Text = "プロジェクトを開く"
        Me.BtnOpen.UseVisualStyleBackColor = True
        '
        'BtnMod
        '
        Me.BtnMod.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnMod.Location = New System.Drawing.Point(187, 438)
        Me.BtnMod.Name = "BtnMod"
        Me.BtnMod.Size = New System.Drawing.Size(154, 51)
        Me.BtnMod.TabIndex = 4
        Me.BtnMod.TabStop = False
        Me.BtnMod.Text = "プロジェクトを変更"
        Me.BtnMod.UseVisualStyleBackColor = True
        '
        'BtnDelete
        '
        Me.BtnDelete.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnDelete.Location = New System.Drawing.Point(347, 438)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(154, 51)
        Me.BtnDelete.TabIndex = 5
        Me.BtnDelete.TabStop = False
        Me.BtnDelete.Text = "プロジェクトを削除"
        Me.BtnDelete.UseVisualStyleBackColor = True
        '
        'BtnExport
        '
        Me.BtnExport.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnExport.Location = New System.Drawing.Point(709, 439)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(154, 50)
        Me.BtnExport.TabIndex = 8
        Me.BtnExport.TabStop = False
        Me.BtnExport.Text = "エクスポート"
        Me.BtnExport.UseVisualStyleBackColor = True
        '
        'BtnImport
        '
        Me.BtnImport.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnImport.Location = New System.Drawing.Point(709, 379)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(154, 50)
        Me.BtnImport.TabIndex = 7
        Me.BtnImport.TabStop = False
        Me.BtnImport.Text = "インポート"
        Me.BtnImport.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnClose.Location = New System.Drawing.Point(709, 510)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(154, 50)
        Me.BtnClose.TabIndex = 9
        Me.BtnClose.TabStop = False
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'BtnSetting
        '
        Me.BtnSetting.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnSetting.Location = New System.Drawing.Point(27, 510)
        Me.BtnSetting.Name = "BtnSetting"
        Me.BtnSetting.Size = New System.Drawing.Size(154, 50)
        Me.BtnSetting.TabIndex = 6
        Me.BtnSetting.TabStop = False
        Me.BtnSetting.Text = "設定"
        Me.BtnSetting.UseVisualStyleBackColor = True
        '
        'DgvProjectList
        '
        Me.DgvProjectList.AllowUserToAddRows = False
        Me.DgvProjectList.AllowUserToDeleteRows = False
        Me.DgvProjectList.AllowUserToResizeColumns = False
        Me.DgvProjectList.AllowUserToResizeRows = False
        Me.DgvProjectList.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvProjectList.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvProjectList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvProjectList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvProjectList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.No, Me.Column1, Me.Column2, Me.Column3})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgvProjectList.DefaultCellStyle = DataGridViewCellStyle3
        Me.DgvProjectList.Location = New System.Drawing.Point(2, 2)
        Me.DgvProjectList.MultiSelect = False
        Me.DgvProjectList.Name = "DgvProjectList"
        Me.DgvProjectList.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvProjectList.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DgvProjectList.RowHeadersVisible = False
        Me.DgvProjectList.RowTemplate.Height = 21
        Me.DgvProjectList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvProjectList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvProjectList.Size = New System.Drawing.Size(641, 231)
        Me.DgvProjectList.StandardTab = True
        Me.DgvProjectList.TabIndex = 0
        '
        'No
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.No.DefaultCellStyle = DataGridViewCellStyle2
        Me.No.FillWeight = 40.0!
        Me.No.HeaderText = "No"
        Me.No.Name = "No"
        Me.No.ReadOnly = True
        Me.No.Visible = False
        Me.No.Width = 40
        '
        'Column1
        '
        Me.Column1.FillWeight = 300.0!
        Me.Column1.HeaderText = "プロジェクト名"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 300
        '
        'Column2
        '
        Me.Column2.FillWeight = 200.0!
        Me.Column2.HeaderText = "元請会社名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 200
        '
        'Column3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.FillWeight = 120.0!
        Me.Column3.HeaderText = "更新日時"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 120
        '
        'PanelProjectList
        '
        Me.PanelProjectList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelProjectList.Controls.Add(Me.DgvProjectList)
        Me.PanelProjectList.Location = New System.Drawing.Point(27, 25)
        Me.PanelProjectList.Name = "PanelProjectList"
        Me.PanelProjectList.Size = New System.Drawing.Size(648, 305)
        Me.PanelProjectList.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.InitialImage = Global.PrjMng.My.Resources.Resources.NoImage
        Me.PictureBox1.Location = New System.Drawing.Point(695, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(182, 133)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'FormPorjectList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(899, 586)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnSetting)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnImport)
        Me.Controls.Add(Me.BtnExport)
        Me.Controls.Add(Me.BtnDelete)
        Me.Controls.Add(Me.BtnMod)
        Me.Controls.Add(Me.BtnOpen)
        Me.Controls.Add(Me.BtnNew)
        Me.Controls.Add(Me.PanelProjectList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.MaximizeBox = False
        Me.Name = "FormPorjectList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プロジェクト一覧"
        CType(Me.DgvProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelProjectList.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnNew As System.Windows.Forms.Button
    Friend WithEvents BtnOpen As System.Windows.Forms.Button
    Friend WithEvents BtnMod As System.Windows.Forms.Button
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents BtnImport As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnSetting As System.Windows.Forms.Button
    Friend WithEvents PanelProjectList As System.Windows.Forms.Panel
    Private WithEvents DgvProjectList As System.Windows.Forms.DataGridView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents No As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
