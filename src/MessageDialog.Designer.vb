<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageDialog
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
        Me.BtnYes = New System.Windows.Forms.Button()
        Me.PrintDocumentProject = New System.Drawing.Printing.PrintDocument()
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox()
        Me.BtnNo = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelButton1 = New System.Windows.Forms.Panel()
        Me.PanelButton2 = New System.Windows.Forms.Panel()
        Me.PanelButton3 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelMessage3 = New System.Windows.Forms.Label()
        Me.LabelMessage2 = New System.Windows.Forms.Label()
        Me.LabelMessage1 = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnIgnore = New System.Windows.Forms.Button()
        Me.BtnRetry = New System.Windows.Forms.Button()
        Me.BtnAbort = New System.Windows.Forms.Button()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelButton1.SuspendLayout()
        Me.PanelButton2.SuspendLayout()
        Me.PanelButton3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnYes
        '
        Me.BtnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.BtnYes.Location = New System.Drawing.Point(5, 15)
        Me.BtnYes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnYes.Name = "BtnYes"
        Me.BtnYes.Size = New System.Drawing.Size(90, 32)
        Me.BtnYes.TabIndex = 0
        Me.BtnYes.Text = "はい(&Y)"
        Me.BtnYes.UseVisualStyleBackColor = True
        Me.BtnYes.Visible = False
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.InitialImage = Global.PrjMng.My.Resources.Resources.NoImage
        Me.PictureBoxIcon.Location = New System.Drawing.Point(32, 22)
        Me.PictureBoxIcon.Name = "PictureBoxIcon"
        Me.PictureBoxIcon.Size = New System.Drawing.Size(32, 32)
        Me.PictureBoxIcon.TabIndex = 11
        Me.PictureBoxIcon.TabStop = False
        '
        'BtnNo
        '
        Me.BtnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.BtnNo.Location = New System.Drawing.Point(5, 15)
        Me.BtnNo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnNo.Name = "BtnNo"
        Me.BtnNo.Size = New System.Drawing.Size(90, 32)
        Me.BtnNo.TabIndex = 0
        Me.BtnNo.Text = "いいえ(&N)"
        Me.BtnNo.UseVisualStyleBackColor = True
        Me.BtnNo.Visible = False
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(5, 15)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(90, 32)
        Me.BtnCancel.TabIndex = 0
        Me.BtnCancel.Text = "キャンセル"
        Me.BtnCancel.UseVisualStyleBackColor = True
        Me.BtnCancel.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PanelButton1)
        Me.Panel2.Controls.Add(Me.PanelButton2)
        Me.Panel2.Controls.Add(Me.PanelButton3)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 114)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 60)
        Me.Panel2.TabIndex = 1
        '
        'PanelButton1
        '
        Me.PanelButton1.Controls.Add(Me.BtnYes)
        Me.PanelButton1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton1.Location = New System.Drawing.Point(266, 0)
        Me.PanelButton1.Name = "PanelButton1"
        Me.PanelButton1.Size = New System.Drawing.Size(100, 60)
        Me.PanelButton1.TabIndex = 0
        Me.PanelButton1.Visible = False
        '
        'PanelButton2
        '
        Me.PanelButton2.Controls.Add(Me.BtnNo)
        Me.PanelButton2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton2.Location = New System.Drawing.Point(366, 0)
        Me.PanelButton2.Name = "PanelButton2"
        Me.PanelButton2.Size = New System.Drawing.Size(100, 60)
        Me.PanelButton2.TabIndex = 1
        Me.PanelButton2.Visible = False
        '
        'PanelButton3
        '
        Me.PanelButton3.Controls.Add(Me.BtnCancel)
        Me.PanelButton3.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton3.Location = New System.Drawing.Point(466, 0)
        Me.PanelButton3.Name = "PanelButton3"
        Me.PanelButton3.Size = New System.Drawing.Size(100, 60)
        Me.PanelButton3.TabIndex = 2
        Me.PanelButton3.Visible = False
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(566, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(18, 60)
        Me.Panel3.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMessage3)
        Me.Panel1.Controls.Add(Me.LabelMessage2)
        Me.Panel1.Controls.Add(Me.LabelMessage1)
        Me.Panel1.Controls.Add(Me.BtnOK)
        Me.Panel1.Controls.Add(Me.BtnIgnore)
        Me.Panel1.Controls.Add(Me.BtnRetry)
        Me.Panel1.Controls.Add(Me.BtnAbort)
        Me.Panel1.Controls.Add(Me.PictureBoxIcon)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 174)
        Me.Panel1.TabIndex = 0
        '
        'LabelMessage3
        '
        Me.LabelMessage3.AutoSize = True
        Me.LabelMessage3.Location = New System.Drawing.Point(80, 90)
        Me.LabelMessage3.Name = "LabelMessage3"
        Me.LabelMessage3.Size = New System.Drawing.Size(68, 18)
        Me.LabelMessage3.TabIndex = 2
        Me.LabelMessage3.Text = "メッセージ"
        '
        'LabelMessage2
        '
        Me.LabelMessage2.AutoSize = True
        Me.LabelMessage2.Location = New System.Drawing.Point(80, 60)
        Me.LabelMessage2.Name = "LabelMessage2"
        Me.LabelMessage2.Size = New System.Drawing.Size(140, 18)
        Me.LabelMessage2.TabIndex = 1
        Me.LabelMessage2.Text = "データを複写しますか？"
        '
        'LabelMessage1
        '
        Me.LabelMessage1.AutoSize = True
        Me.LabelMessage1.Location = New System.Drawing.Point(80, 30)
        Me.LabelMessage1.Name = "LabelMessage1"
        Me.LabelMessage1.Size = New System.Drawing.Size(320, 18)
        Me.LabelMessage1.TabIndex = 0
        Me.LabelMessage1.Text = "別フロアのデータを使用して、起動することができます。"
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Location = New System.Drawing.Point(359, 43)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(90, 32)
        Me.BtnOK.TabIndex = 4
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        Me.BtnOK.Visible = False
        '
        'BtnIgnore
        '
        Me.BtnIgnore.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.BtnIgnore.Location = New System.Drawing.Point(359, 81)
        Me.BtnIgnore.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnIgnore.Name = "BtnIgnore"
        Me.BtnIgnore.Size = New System.Drawing.Size(90, 32)
        Me.BtnIgnore.TabIndex = 7
        Me.BtnIgnore.Text = "無視(&I)"
        Me.BtnIgnore.UseVisualStyleBackColor = True
        Me.BtnIgnore.Visible = False
        '
        'BtnRetry
        '
        Me.BtnRetry.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.BtnRetry.Location = New System.Drawing.Point(259, 81)
        Me.BtnRetry.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnRetry.Name = "BtnRetry"
        Me.BtnRetry.Size = New System.Drawing.Size(90, 32)
        Me.BtnRetry.TabIndex = 6
        Me.BtnRetry.Text = "再試行(&R)"
        Me.BtnRetry.UseVisualStyleBackColor = True
        Me.BtnRetry.Visible = False
        '
        'BtnAbort
        '
        Me.BtnAbort.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.BtnAbort.Location = New System.Drawing.Point(159, 81)
        Me.BtnAbort.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnAbort.Name = "BtnAbort"
        Me.BtnAbort.Size = New System.Drawing.Size(90, 32)
        Me.BtnAbort.TabIndex = 5
        Me.BtnAbort.Text = "中止(&A)"
        Me.BtnAbort.UseVisualStyleBackColor = True
        Me.BtnAbort.Visible = False
        '
        'MessageDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(584, 174)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessageDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "ひらいだしくんの起動"
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.PanelButton1.ResumeLayout(False)
        Me.PanelButton2.ResumeLayout(False)
        Me.PanelButton3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnYes As Button
    Friend WithEvents PrintDocumentProject As Printing.PrintDocument
    Friend WithEvents PictureBoxIcon As PictureBox
    Friend WithEvents BtnNo As Button
    Friend WithEvents BtnCancel As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PanelButton1 As Panel
    Friend WithEvents PanelButton2 As Panel
    Friend WithEvents PanelButton3 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents BtnOK As Button
    Friend WithEvents BtnIgnore As Button
    Friend WithEvents BtnRetry As Button
    Friend WithEvents BtnAbort As Button
    Friend WithEvents LabelMessage1 As Label
    Friend WithEvents LabelMessage2 As Label
    Friend WithEvents LabelMessage3 As Label
End Class
