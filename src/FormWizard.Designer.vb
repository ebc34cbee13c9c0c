<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWizard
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWizard))
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.TabProject = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.LabelHeader12 = New System.Windows.Forms.Label()
        Me.LabelHeader11 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LabelData21 = New System.Windows.Forms.Label()
        Me.LabelUnit25 = New System.Windows.Forms.Label()
        Me.LabelHeader25 = New System.Windows.Forms.Label()
        Me.LabelUnit24 = New System.Windows.Forms.Label()
        Me.LabelHeader24 = New System.Windows.Forms.Label()
        Me.LabelUnit23 = New System.Windows.Forms.Label()
        Me.LabelHeader23 = New System.Windows.Forms.Label()
        Me.LabelUnit22 = New System.Windows.Forms.Label()
        Me.LabelHeader22 = New System.Windows.Forms.Label()
        Me.LabelHeader21 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LabelData31 = New System.Windows.Forms.Label()
        Me.PanelCrude = New System.Windows.Forms.Panel()
        Me.DgvCrude = New System.Windows.Forms.DataGridView()
        Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column22 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column24 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PanelFloor = New System.Windows.Forms.Panel()
        Me.DgvFloor = New System.Windows.Forms.DataGridView()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column14 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.LabelHeader31 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PanelHeight = New System.Windows.Forms.Panel()
        Me.DgvHeight = New System.Windows.Forms.DataGridView()
        Me.LabelData41 = New System.Windows.Forms.Label()
        Me.LabelHeader41 = New System.Windows.Forms.Label()
        Me.BtnBack = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.TextData12 = New PrjMng.ExTextBox()
        Me.TextData11 = New PrjMng.ExTextBox()
        Me.TextData25 = New PrjMng.ExTextBox()
        Me.TextData24 = New PrjMng.ExTextBox()
        Me.TextData23 = New PrjMng.ExTextBox()
        Me.TextData22 = New PrjMng.ExTextBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabProject.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PanelCrude.SuspendLayout()
        CType(Me.DgvCrude, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelFloor.SuspendLayout()
        CType(Me.DgvFloor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.PanelHeight.SuspendLayout()
        CType(Me.DgvHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnNext
        '
        Me.BtnNext.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnNext.Location = New System.Drawing.Point(455, 464)
        Me.BtnNext.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(168, 53)
        Me.BtnNext.TabIndex = 3
        Me.BtnNext.TabStop = False
        Me.BtnNext.Text = "次へ>"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnCancel.Location = New System.Drawing.Point(14, 464)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(168, 53)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.TabStop = False
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'TabProject
        '
        Me.TabProject.Controls.Add(Me.TabPage1)
        Me.TabProject.Controls.Add(Me.TabPage2)
        Me.TabProject.Controls.Add(Me.TabPage3)
        Me.TabProject.Controls.Add(Me.TabPage4)
        Me.TabProject.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabProject.ItemSize = New System.Drawing.Size(80, 26)
        Me.TabProject.Location = New System.Drawing.Point(14, 18)
        Me.TabProject.Name = "TabProject"
        Me.TabProject.SelectedIndex = 0
        Me.TabProject.Size = New System.Drawing.Size(806, 427)
        Me.TabProject.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabProject.TabIndex = 0
        Me.TabProject.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Lavender
        Me.TabPage1.Controls.Add(Me.LabelMessage)
        Me.TabPage1.Controls.Add(Me.LabelHeader12)
        Me.TabPage1.Controls.Add(Me.LabelHeader11)
        Me.TabPage1.Controls.Add(Me.TextData12)
        Me.TabPage1.Controls.Add(Me.TextData11)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(798, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " ステップ１"
        '
        'LabelMessage
        '
        Me.LabelMessage.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelMessage.ForeColor = System.Drawing.Color.Blue
        Me.LabelMessage.Location = New System.Drawing.Point(43, 314)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(633, 28)
        Me.LabelMessage.TabIndex = 4
        Me.LabelMessage.Text = "エラーメッセージ"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader12
        '
        Me.LabelHeader12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader12.Location = New System.Drawing.Point(20, 60)
        Me.LabelHeader12.Name = "LabelHeader12"
        Me.LabelHeader12.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader12.TabIndex = 2
        Me.LabelHeader12.Text = "元請会社名"
        Me.LabelHeader12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeader11
        '
        Me.LabelHeader11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader11.Location = New System.Drawing.Point(20, 20)
        Me.LabelHeader11.Name = "LabelHeader11"
        Me.LabelHeader11.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader11.TabIndex = 0
        Me.LabelHeader11.Text = "プロジェクト名"
        Me.LabelHeader11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Lavender
        Me.TabPage2.Controls.Add(Me.LabelData21)
        Me.TabPage2.Controls.Add(Me.TextData25)
        Me.TabPage2.Controls.Add(Me.TextData24)
        Me.TabPage2.Controls.Add(Me.TextData23)
        Me.TabPage2.Controls.Add(Me.TextData22)
        Me.TabPage2.Controls.Add(Me.LabelUnit25)
        Me.TabPage2.Controls.Add(Me.LabelHeader25)
        Me.TabPage2.Controls.Add(Me.LabelUnit24)
        Me.TabPage2.Controls.Add(Me.LabelHeader24)
        Me.TabPage2.Controls.Add(Me.LabelUnit23)
        Me.TabPage2.Controls.Add(Me.LabelHeader23)
        Me.TabPage2.Controls.Add(Me.LabelUnit22)
        Me.TabPage2.Controls.Add(Me.LabelHeader22)
        Me.TabPage2.Controls.Add(Me.LabelHeader21)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(798, 393)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = " ステップ２"
        '
        'LabelData21
        '
        Me.LabelData21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelData21.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelData21.Location = New System.Drawing.Point(130, 20)
        Me.LabelData21.Name = "LabelData21"
        Me.LabelData21.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelData21.Size = New System.Drawing.Size(445, 28)
        Me.LabelData21.TabIndex = 1
        Me.LabelData21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelUnit25
        '
        Me.LabelUnit25.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelUnit25.Location = New System.Drawing.Point(180, 180)
        Me.LabelUnit25.Name = "LabelUnit25"
        Me.LabelUnit25.Size = New System.Drawing.Size(50, 28)
        Me.LabelUnit25.TabIndex = 13
        Me.LabelUnit25.Text = "mm"
        Me.LabelUnit25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader25
        '
        Me.LabelHeader25.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader25.Location = New System.Drawing.Point(20, 180)
        Me.LabelHeader25.Name = "LabelHeader25"
        Me.LabelHeader25.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader25.TabIndex = 11
        Me.LabelHeader25.Text = "GL～1FL"
        Me.LabelHeader25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUnit24
        '
        Me.LabelUnit24.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelUnit24.Location = New System.Drawing.Point(180, 140)
        Me.LabelUnit24.Name = "LabelUnit24"
        Me.LabelUnit24.Size = New System.Drawing.Size(50, 28)
        Me.LabelUnit24.TabIndex = 10
        Me.LabelUnit24.Text = "階"
        Me.LabelUnit24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader24
        '
        Me.LabelHeader24.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader24.Location = New System.Drawing.Point(20, 140)
        Me.LabelHeader24.Name = "LabelHeader24"
        Me.LabelHeader24.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader24.TabIndex = 8
        Me.LabelHeader24.Text = "地下"
        Me.LabelHeader24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUnit23
        '
        Me.LabelUnit23.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelUnit23.Location = New System.Drawing.Point(180, 100)
        Me.LabelUnit23.Name = "LabelUnit23"
        Me.LabelUnit23.Size = New System.Drawing.Size(50, 28)
        Me.LabelUnit23.TabIndex = 7
        Me.LabelUnit23.Text = "階"
        Me.LabelUnit23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader23
        '
        Me.LabelHeader23.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader23.Location = New System.Drawing.Point(20, 100)
        Me.LabelHeader23.Name = "LabelHeader23"
        Me.LabelHeader23.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader23.TabIndex = 5
        Me.LabelHeader23.Text = "地上"
        Me.LabelHeader23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelUnit22
        '
        Me.LabelUnit22.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelUnit22.Location = New System.Drawing.Point(180, 60)
        Me.LabelUnit22.Name = "LabelUnit22"
        Me.LabelUnit22.Size = New System.Drawing.Size(50, 28)
        Me.LabelUnit22.TabIndex = 4
        Me.LabelUnit22.Text = "階"
        Me.LabelUnit22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader22
        '
        Me.LabelHeader22.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader22.Location = New System.Drawing.Point(20, 60)
        Me.LabelHeader22.Name = "LabelHeader22"
        Me.LabelHeader22.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader22.TabIndex = 2
        Me.LabelHeader22.Text = "PH階"
        Me.LabelHeader22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelHeader21
        '
        Me.LabelHeader21.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader21.Location = New System.Drawing.Point(20, 20)
        Me.LabelHeader21.Name = "LabelHeader21"
        Me.LabelHeader21.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader21.TabIndex = 0
        Me.LabelHeader21.Text = "プロジェクト名"
        Me.LabelHeader21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Lavender
        Me.TabPage3.Controls.Add(Me.LabelData31)
        Me.TabPage3.Controls.Add(Me.PanelCrude)
        Me.TabPage3.Controls.Add(Me.PanelFloor)
        Me.TabPage3.Controls.Add(Me.LabelHeader31)
        Me.TabPage3.Location = New System.Drawing.Point(4, 30)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(798, 393)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = " ステップ３"
        '
        'LabelData31
        '
        Me.LabelData31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelData31.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelData31.Location = New System.Drawing.Point(130, 20)
        Me.LabelData31.Name = "LabelData31"
        Me.LabelData31.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelData31.Size = New System.Drawing.Size(445, 28)
        Me.LabelData31.TabIndex = 1
        Me.LabelData31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelCrude
        '
        Me.PanelCrude.BackColor = System.Drawing.SystemColors.Control
        Me.PanelCrude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCrude.Controls.Add(Me.DgvCrude)
        Me.PanelCrude.Location = New System.Drawing.Point(23, 304)
        Me.PanelCrude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelCrude.Name = "PanelCrude"
        Me.PanelCrude.Size = New System.Drawing.Size(690, 66)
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
        DataGridViewCellStyle1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvCrude.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvCrude.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DgvCrude.ColumnHeadersVisible = False
        Me.DgvCrude.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column21, Me.Column22, Me.Column23, Me.Column24})
        Me.DgvCrude.Location = New System.Drawing.Point(2, 2)
        Me.DgvCrude.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvCrude.MultiSelect = False
        Me.DgvCrude.Name = "DgvCrude"
        Me.DgvCrude.RowHeadersVisible = False
        Me.DgvCrude.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvCrude.RowTemplate.Height = 21
        Me.DgvCrude.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvCrude.Size = New System.Drawing.Size(661, 45)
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
        'Column22
        '
        Me.Column22.FillWeight = 80.0!
        Me.Column22.HeaderText = "下階に同じ"
        Me.Column22.Name = "Column22"
        Me.Column22.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column22.Width = 80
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
        Me.Column24.FillWeight = 60.0!
        Me.Column24.HeaderText = ""
        Me.Column24.Name = "Column24"
        Me.Column24.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column24.Width = 60
        '
        'PanelFloor
        '
        Me.PanelFloor.BackColor = System.Drawing.SystemColors.Control
        Me.PanelFloor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelFloor.Controls.Add(Me.DgvFloor)
        Me.PanelFloor.Location = New System.Drawing.Point(23, 66)
        Me.PanelFloor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelFloor.Name = "PanelFloor"
        Me.PanelFloor.Size = New System.Drawing.Size(690, 233)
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvFloor.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DgvFloor.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DgvFloor.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column11, Me.Column12, Me.Column13, Me.Column14})
        Me.DgvFloor.Location = New System.Drawing.Point(2, 2)
        Me.DgvFloor.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvFloor.MultiSelect = False
        Me.DgvFloor.Name = "DgvFloor"
        Me.DgvFloor.RowHeadersVisible = False
        Me.DgvFloor.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvFloor.RowTemplate.Height = 21
        Me.DgvFloor.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvFloor.Size = New System.Drawing.Size(661, 196)
        Me.DgvFloor.TabIndex = 0
        '
        'Column11
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column11.FillWeight = 80.0!
        Me.Column11.HeaderText = "階"
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.Width = 80
        '
        'Column12
        '
        Me.Column12.FillWeight = 80.0!
        Me.Column12.HeaderText = "下階に同じ"
        Me.Column12.Name = "Column12"
        Me.Column12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column12.Width = 80
        '
        'Column13
        '
        Me.Column13.FillWeight = 400.0!
        Me.Column13.HeaderText = "パス名"
        Me.Column13.Name = "Column13"
        Me.Column13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.Width = 400
        '
        'Column14
        '
        Me.Column14.FillWeight = 60.0!
        Me.Column14.HeaderText = ""
        Me.Column14.Name = "Column14"
        Me.Column14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column14.Width = 60
        '
        'LabelHeader31
        '
        Me.LabelHeader31.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader31.Location = New System.Drawing.Point(20, 20)
        Me.LabelHeader31.Name = "LabelHeader31"
        Me.LabelHeader31.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader31.TabIndex = 0
        Me.LabelHeader31.Text = "プロジェクト名"
        Me.LabelHeader31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Lavender
        Me.TabPage4.Controls.Add(Me.PanelHeight)
        Me.TabPage4.Controls.Add(Me.LabelData41)
        Me.TabPage4.Controls.Add(Me.LabelHeader41)
        Me.TabPage4.Location = New System.Drawing.Point(4, 30)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(798, 393)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = " ステップ４"
        '
        'PanelHeight
        '
        Me.PanelHeight.BackColor = System.Drawing.SystemColors.Control
        Me.PanelHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelHeight.Controls.Add(Me.DgvHeight)
        Me.PanelHeight.Location = New System.Drawing.Point(23, 66)
        Me.PanelHeight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PanelHeight.Name = "PanelHeight"
        Me.PanelHeight.Size = New System.Drawing.Size(690, 233)
        Me.PanelHeight.TabIndex = 3
        '
        'DgvHeight
        '
        Me.DgvHeight.AllowUserToAddRows = False
        Me.DgvHeight.AllowUserToDeleteRows = False
        Me.DgvHeight.AllowUserToResizeColumns = False
        Me.DgvHeight.AllowUserToResizeRows = False
        Me.DgvHeight.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvHeight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.DgvHeight.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DgvHeight.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DgvHeight.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DgvHeight.Location = New System.Drawing.Point(2, 2)
        Me.DgvHeight.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DgvHeight.MultiSelect = False
        Me.DgvHeight.Name = "DgvHeight"
        Me.DgvHeight.RowHeadersVisible = False
        Me.DgvHeight.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DgvHeight.RowTemplate.Height = 21
        Me.DgvHeight.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgvHeight.Size = New System.Drawing.Size(661, 196)
        Me.DgvHeight.TabIndex = 0
        '
        'LabelData41
        '
        Me.LabelData41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelData41.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelData41.Location = New System.Drawing.Point(130, 20)
        Me.LabelData41.Name = "LabelData41"
        Me.LabelData41.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelData41.Size = New System.Drawing.Size(445, 28)
        Me.LabelData41.TabIndex = 1
        Me.LabelData41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelHeader41
        '
        Me.LabelHeader41.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelHeader41.Location = New System.Drawing.Point(20, 20)
        Me.LabelHeader41.Name = "LabelHeader41"
        Me.LabelHeader41.Size = New System.Drawing.Size(100, 28)
        Me.LabelHeader41.TabIndex = 0
        Me.LabelHeader41.Text = "プロジェクト名"
        Me.LabelHeader41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnBack
        '
        Me.BtnBack.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnBack.Location = New System.Drawing.Point(281, 464)
        Me.BtnBack.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Size = New System.Drawing.Size(168, 53)
        Me.BtnBack.TabIndex = 2
        Me.BtnBack.TabStop = False
        Me.BtnBack.Text = "< 戻る"
        Me.BtnBack.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BtnOK.Location = New System.Drawing.Point(652, 464)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(168, 53)
        Me.BtnOK.TabIndex = 4
        Me.BtnOK.TabStop = False
        Me.BtnOK.Text = "完了"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'TextData12
        '
        Me.TextData12.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextData12.Location = New System.Drawing.Point(130, 60)
        Me.TextData12.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData12.Name = "TextData12"
        Me.TextData12.Size = New System.Drawing.Size(445, 28)
        Me.TextData12.TabIndex = 3
        Me.TextData12.Text = "株式会社サンプル建設"
        Me.TextData12.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextData11
        '
        Me.TextData11.BackColor = System.Drawing.Color.AliceBlue
        Me.TextData11.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextData11.Location = New System.Drawing.Point(130, 20)
        Me.TextData11.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData11.Name = "TextData11"
        Me.TextData11.Size = New System.Drawing.Size(445, 28)
        Me.TextData11.TabIndex = 1
        Me.TextData11.Text = "サンプル住宅"
        Me.TextData11.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextData25
        '
        Me.TextData25.BackColor = System.Drawing.SystemColors.Window
        Me.TextData25.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData25.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData25.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextData25.Location = New System.Drawing.Point(130, 180)
        Me.TextData25.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData25.MaxLength = 4
        Me.TextData25.Name = "TextData25"
        Me.TextData25.Size = New System.Drawing.Size(44, 28)
        Me.TextData25.TabIndex = 12
        Me.TextData25.Text = "9999"
        Me.TextData25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextData25.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextData24
        '
        Me.TextData24.BackColor = System.Drawing.SystemColors.Window
        Me.TextData24.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData24.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData24.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextData24.Location = New System.Drawing.Point(130, 140)
        Me.TextData24.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData24.MaxLength = 2
        Me.TextData24.Name = "TextData24"
        Me.TextData24.Size = New System.Drawing.Size(44, 28)
        Me.TextData24.TabIndex = 9
        Me.TextData24.Text = "99"
        Me.TextData24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextData24.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextData23
        '
        Me.TextData23.BackColor = System.Drawing.SystemColors.Window
        Me.TextData23.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData23.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData23.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextData23.Location = New System.Drawing.Point(130, 100)
        Me.TextData23.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData23.MaxLength = 2
        Me.TextData23.Name = "TextData23"
        Me.TextData23.Size = New System.Drawing.Size(44, 28)
        Me.TextData23.TabIndex = 6
        Me.TextData23.Text = "99"
        Me.TextData23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextData23.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextData22
        '
        Me.TextData22.BackColor = System.Drawing.Color.AliceBlue
        Me.TextData22.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextData22.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextData22.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextData22.Location = New System.Drawing.Point(130, 60)
        Me.TextData22.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextData22.MaxLength = 2
        Me.TextData22.Name = "TextData22"
        Me.TextData22.Size = New System.Drawing.Size(44, 28)
        Me.TextData22.TabIndex = 3
        Me.TextData22.Text = "99"
        Me.TextData22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextData22.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn1.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "階"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 80
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.FillWeight = 80.0!
        Me.DataGridViewCheckBoxColumn1.HeaderText = "下階に同じ"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn1.Width = 80
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.NullValue = Nothing
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn2.HeaderText = "階高"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'FormWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(831, 530)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnBack)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnNext)
        Me.Controls.Add(Me.TabProject)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "FormWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "新規作成＜プロジェクト情報入力＞"
        Me.TabProject.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PanelCrude.ResumeLayout(False)
        CType(Me.DgvCrude, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelFloor.ResumeLayout(False)
        CType(Me.DgvFloor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.PanelHeight.ResumeLayout(False)
        CType(Me.DgvHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnNext As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnBack As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Private WithEvents TextData22 As PrjMng.ExTextBox
    Private WithEvents TextData25 As PrjMng.ExTextBox
    Private WithEvents TextData24 As PrjMng.ExTextBox
    Private WithEvents TextData23 As PrjMng.ExTextBox
    Private WithEvents LabelHeader12 As System.Windows.Forms.Label
    Private WithEvents LabelHeader11 As System.Windows.Forms.Label
    Private WithEvents LabelUnit25 As System.Windows.Forms.Label
    Private WithEvents LabelHeader25 As System.Windows.Forms.Label
    Private WithEvents LabelUnit24 As System.Windows.Forms.Label
    Private WithEvents LabelHeader24 As System.Windows.Forms.Label
    Private WithEvents LabelUnit23 As System.Windows.Forms.Label
    Private WithEvents LabelHeader23 As System.Windows.Forms.Label
    Private WithEvents LabelUnit22 As System.Windows.Forms.Label
    Private WithEvents LabelHeader22 As System.Windows.Forms.Label
    Private WithEvents LabelHeader21 As System.Windows.Forms.Label
    Private WithEvents TextData11 As PrjMng.ExTextBox
    Private WithEvents TextData12 As PrjMng.ExTextBox
    Private WithEvents LabelHeader31 As System.Windows.Forms.Label
    Private WithEvents TabProject As System.Windows.Forms.TabControl
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents PanelFloor As System.Windows.Forms.Panel
    Private WithEvents DgvFloor As System.Windows.Forms.DataGridView
    Private WithEvents PanelCrude As System.Windows.Forms.Panel
    Private WithEvents DgvCrude As System.Windows.Forms.DataGridView
    Friend WithEvents Column21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column22 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column14 As System.Windows.Forms.DataGridViewButtonColumn
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents LabelData21 As System.Windows.Forms.Label
    Private WithEvents LabelData31 As System.Windows.Forms.Label
    Private WithEvents LabelData41 As System.Windows.Forms.Label
    Private WithEvents LabelHeader41 As System.Windows.Forms.Label
    Private WithEvents PanelHeight As System.Windows.Forms.Panel
    Private WithEvents DgvHeight As System.Windows.Forms.DataGridView
    Private WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
