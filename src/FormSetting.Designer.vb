<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSetting))
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnPfeExePath = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboPaperSize = New System.Windows.Forms.ComboBox()
        Me.RadioPaperYoko = New System.Windows.Forms.RadioButton()
        Me.RadioPaperTate = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboFontNameField = New System.Windows.Forms.ComboBox()
        Me.ComboFontNameTitle = New System.Windows.Forms.ComboBox()
        Me.LabelFontSizeFieldU = New System.Windows.Forms.Label()
        Me.LabelFontSizeField = New System.Windows.Forms.Label()
        Me.LabelFontSizeTitleU = New System.Windows.Forms.Label()
        Me.LabelFontSizeTitle = New System.Windows.Forms.Label()
        Me.lblPfeExePath = New System.Windows.Forms.Label()
        Me.lblPfeDataDir = New System.Windows.Forms.Label()
        Me.BtnPfeDataDir = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextPfeDataDir = New PrjMng.ExTextBox()
        Me.TextPfeExePath = New PrjMng.ExTextBox()
        Me.TextFontSizeField = New PrjMng.ExTextBox()
        Me.TextFontSizeTitle = New PrjMng.ExTextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(482, 395)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(120, 48)
        Me.BtnOK.TabIndex = 8
        Me.BtnOK.TabStop = False
        Me.BtnOK.Text = "設定する"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(84, 395)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(120, 48)
        Me.BtnCancel.TabIndex = 7
        Me.BtnCancel.TabStop = False
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnPfeExePath
        '
        Me.BtnPfeExePath.Location = New System.Drawing.Point(605, 317)
        Me.BtnPfeExePath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeExePath.Name = "BtnPfeExePath"
        Me.BtnPfeExePath.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeExePath.TabIndex = 6
        Me.BtnPfeExePath.TabStop = False
        Me.BtnPfeExePath.Text = "参照"
        Me.BtnPfeExePath.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(34, 38)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(630, 260)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "印刷"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.ComboPaperSize)
        Me.GroupBox3.Controls.Add(Me.RadioPaperYoko)
        Me.GroupBox3.Controls.Add(Me.RadioPaperTate)
        Me.GroupBox3.Location = New System.Drawing.Point(30, 20)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(477, 104)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "用紙"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 26)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "用紙向き"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "用紙サイズ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboPaperSize
        '
        Me.ComboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboPaperSize.FormattingEnabled = True
        Me.ComboPaperSize.Location = New System.Drawing.Point(120, 26)
        Me.ComboPaperSize.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboPaperSize.Name = "ComboPaperSize"
        Me.ComboPaperSize.Size = New System.Drawing.Size(229, 26)
        Me.ComboPaperSize.TabIndex = 1
        '
        'RadioPaperYoko
        '
        Me.RadioPaperYoko.Checked = True
        Me.RadioPaperYoko.Location = New System.Drawing.Point(178, 62)
        Me.RadioPaperYoko.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioPaperYoko.Name = "RadioPaperYoko"
        Me.RadioPaperYoko.Size = New System.Drawing.Size(49, 26)
        Me.RadioPaperYoko.TabIndex = 4
        Me.RadioPaperYoko.TabStop = True
        Me.RadioPaperYoko.Text = "横"
        Me.RadioPaperYoko.UseVisualStyleBackColor = True
        '
        'RadioPaperTate
        '
        Me.RadioPaperTate.Location = New System.Drawing.Point(123, 62)
        Me.RadioPaperTate.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.RadioPaperTate.Name = "RadioPaperTate"
        Me.RadioPaperTate.Size = New System.Drawing.Size(49, 26)
        Me.RadioPaperTate.TabIndex = 3
        Me.RadioPaperTate.Text = "縦"
        Me.RadioPaperTate.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboFontNameField)
        Me.GroupBox2.Controls.Add(Me.ComboFontNameTitle)
        Me.GroupBox2.Controls.Add(Me.TextFontSizeField)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeFieldU)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeField)
        Me.GroupBox2.Controls.Add(Me.TextFontSizeTitle)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeTitleU)
        Me.GroupBox2.Controls.Add(Me.LabelFontSizeTitle)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 134)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(477, 104)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "文字"
        '
        'ComboFontNameField
        '
        Me.ComboFontNameField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFontNameField.FormattingEnabled = True
        Me.ComboFontNameField.Location = New System.Drawing.Point(120, 62)
        Me.ComboFontNameField.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboFontNameField.Name = "ComboFontNameField"
        Me.ComboFontNameField.Size = New System.Drawing.Size(229, 26)
        Me.ComboFontNameField.TabIndex = 5
        '
        'ComboFontNameTitle
        '
        Me.ComboFontNameTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboFontNameTitle.FormattingEnabled = True
        Me.ComboFontNameTitle.Location = New System.Drawing.Point(120, 26)
        Me.ComboFontNameTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ComboFontNameTitle.Name = "ComboFontNameTitle"
        Me.ComboFontNameTitle.Size = New System.Drawing.Size(229, 26)
        Me.ComboFontNameTitle.TabIndex = 1
        '
        'LabelFontSizeFieldU
        '
        Me.LabelFontSizeFieldU.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeFieldU.Location = New System.Drawing.Point(404, 62)
        Me.LabelFontSizeFieldU.Name = "LabelFontSizeFieldU"
        Me.LabelFontSizeFieldU.Size = New System.Drawing.Size(50, 26)
        Me.LabelFontSizeFieldU.TabIndex = 7
        Me.LabelFontSizeFieldU.Text = "pt"
        Me.LabelFontSizeFieldU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFontSizeField
        '
        Me.LabelFontSizeField.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeField.Location = New System.Drawing.Point(6, 62)
        Me.LabelFontSizeField.Name = "LabelFontSizeField"
        Me.LabelFontSizeField.Size = New System.Drawing.Size(100, 26)
        Me.LabelFontSizeField.TabIndex = 4
        Me.LabelFontSizeField.Text = "項目"
        Me.LabelFontSizeField.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelFontSizeTitleU
        '
        Me.LabelFontSizeTitleU.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeTitleU.Location = New System.Drawing.Point(404, 26)
        Me.LabelFontSizeTitleU.Name = "LabelFontSizeTitleU"
        Me.LabelFontSizeTitleU.Size = New System.Drawing.Size(50, 26)
        Me.LabelFontSizeTitleU.TabIndex = 3
        Me.LabelFontSizeTitleU.Text = "pt"
        Me.LabelFontSizeTitleU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFontSizeTitle
        '
        Me.LabelFontSizeTitle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelFontSizeTitle.Location = New System.Drawing.Point(6, 26)
        Me.LabelFontSizeTitle.Name = "LabelFontSizeTitle"
        Me.LabelFontSizeTitle.Size = New System.Drawing.Size(100, 26)
        Me.LabelFontSizeTitle.TabIndex = 0
        Me.LabelFontSizeTitle.Text = "タイトル"
        Me.LabelFontSizeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPfeExePath
        '
        Me.lblPfeExePath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPfeExePath.Location = New System.Drawing.Point(27, 315)
        Me.lblPfeExePath.Name = "lblPfeExePath"
        Me.lblPfeExePath.Size = New System.Drawing.Size(100, 28)
        Me.lblPfeExePath.TabIndex = 4
        Me.lblPfeExePath.Text = "ひらいだしくん"
        Me.lblPfeExePath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPfeDataDir
        '
        Me.lblPfeDataDir.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPfeDataDir.Location = New System.Drawing.Point(27, 353)
        Me.lblPfeDataDir.Name = "lblPfeDataDir"
        Me.lblPfeDataDir.Size = New System.Drawing.Size(100, 28)
        Me.lblPfeDataDir.TabIndex = 9
        Me.lblPfeDataDir.Text = "データ保存先"
        Me.lblPfeDataDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnPfeDataDir
        '
        Me.BtnPfeDataDir.Location = New System.Drawing.Point(605, 353)
        Me.BtnPfeDataDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnPfeDataDir.Name = "BtnPfeDataDir"
        Me.BtnPfeDataDir.Size = New System.Drawing.Size(60, 28)
        Me.BtnPfeDataDir.TabIndex = 11
        Me.BtnPfeDataDir.TabStop = False
        Me.BtnPfeDataDir.Text = "参照"
        Me.BtnPfeDataDir.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(535, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 26)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Version "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPfeDataDir
        '
        Me.TextPfeDataDir.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeDataDir.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeDataDir.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeDataDir.Location = New System.Drawing.Point(137, 353)
        Me.TextPfeDataDir.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeDataDir.Name = "TextPfeDataDir"
        Me.TextPfeDataDir.Size = New System.Drawing.Size(462, 28)
        Me.TextPfeDataDir.TabIndex = 10
        Me.TextPfeDataDir.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextPfeExePath
        '
        Me.TextPfeExePath.BackColor = System.Drawing.SystemColors.Window
        Me.TextPfeExePath.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextPfeExePath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextPfeExePath.Location = New System.Drawing.Point(137, 317)
        Me.TextPfeExePath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextPfeExePath.Name = "TextPfeExePath"
        Me.TextPfeExePath.Size = New System.Drawing.Size(462, 28)
        Me.TextPfeExePath.TabIndex = 5
        Me.TextPfeExePath.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextFontSizeField
        '
        Me.TextFontSizeField.BackColor = System.Drawing.SystemColors.Window
        Me.TextFontSizeField.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextFontSizeField.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextFontSizeField.Location = New System.Drawing.Point(364, 62)
        Me.TextFontSizeField.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextFontSizeField.MaxLength = 2
        Me.TextFontSizeField.Name = "TextFontSizeField"
        Me.TextFontSizeField.Size = New System.Drawing.Size(37, 26)
        Me.TextFontSizeField.TabIndex = 6
        Me.TextFontSizeField.Text = "10"
        Me.TextFontSizeField.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextFontSizeField.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TextFontSizeTitle
        '
        Me.TextFontSizeTitle.BackColor = System.Drawing.SystemColors.Window
        Me.TextFontSizeTitle.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextFontSizeTitle.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextFontSizeTitle.Location = New System.Drawing.Point(364, 26)
        Me.TextFontSizeTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextFontSizeTitle.MaxLength = 2
        Me.TextFontSizeTitle.Name = "TextFontSizeTitle"
        Me.TextFontSizeTitle.Size = New System.Drawing.Size(37, 26)
        Me.TextFontSizeTitle.TabIndex = 2
        Me.TextFontSizeTitle.Text = "14"
        Me.TextFontSizeTitle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.TextFontSizeTitle.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'FormSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(696, 456)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblPfeDataDir)
        Me.Controls.Add(Me.TextPfeDataDir)
        Me.Controls.Add(Me.BtnPfeDataDir)
        Me.Controls.Add(Me.lblPfeExePath)
        Me.Controls.Add(Me.TextPfeExePath)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.BtnPfeExePath)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "FormSetting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents BtnPfeExePath As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioPaperYoko As System.Windows.Forms.RadioButton
    Friend WithEvents RadioPaperTate As System.Windows.Forms.RadioButton
    Friend WithEvents ComboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lblPfeExePath As System.Windows.Forms.Label
    Private WithEvents TextPfeExePath As PrjMng.ExTextBox
    Private WithEvents TextFontSizeField As PrjMng.ExTextBox
    Private WithEvents LabelFontSizeFieldU As System.Windows.Forms.Label
    Private WithEvents LabelFontSizeField As System.Windows.Forms.Label
    Private WithEvents TextFontSizeTitle As PrjMng.ExTextBox
    Private WithEvents LabelFontSizeTitleU As System.Windows.Forms.Label
    Private WithEvents LabelFontSizeTitle As System.Windows.Forms.Label
    Friend WithEvents ComboFontNameTitle As System.Windows.Forms.ComboBox
    Friend WithEvents ComboFontNameField As System.Windows.Forms.ComboBox
    Private WithEvents lblPfeDataDir As System.Windows.Forms.Label
    Private WithEvents TextPfeDataDir As PrjMng.ExTextBox
    Friend WithEvents BtnPfeDataDir As System.Windows.Forms.Button
    Private WithEvents Label2 As System.Windows.Forms.Label
End Class
