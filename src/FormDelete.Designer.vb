<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDelete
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
        Me.PrintDocumentProject = New System.Drawing.Printing.PrintDocument()
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox()
        Me.BtnNo = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelButton1 = New System.Windows.Forms.Panel()
        Me.BtnYes = New System.Windows.Forms.Button()
        Me.PanelButton2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelMessage3 = New System.Windows.Forms.Label()
        Me.LabelMessage2 = New System.Windows.Forms.Label()
        Me.LabelMessage1 = New System.Windows.Forms.Label()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelButton1.SuspendLayout()
        Me.PanelButton2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.InitialImage = My.Resources.Resources.NoImage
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
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PanelButton1)
        Me.Panel2.Controls.Add(Me.PanelButton2)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 150)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(584, 60)
        Me.Panel2.TabIndex = 1
        '
        'PanelButton1
        '
        Me.PanelButton1.Controls.Add(Me.BtnYes)
        Me.PanelButton1.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton1.Location = New System.Drawing.Point(366, 0)
        Me.PanelButton1.Name = "PanelButton1"
        Me.PanelButton1.Size = New System.Drawing.Size(100, 60)
        Me.PanelButton1.TabIndex = 0
        '
        'BtnYes
        '
        Me.BtnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.BtnYes.Location = New System.Drawing.Point(5, 14)
        Me.BtnYes.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnYes.Name = "BtnYes"
        Me.BtnYes.Size = New System.Drawing.Size(90, 32)
        Me.BtnYes.TabIndex = 1
        Me.BtnYes.Text = "はい(&Y)"
        Me.BtnYes.UseVisualStyleBackColor = True
        '
        'PanelButton2
        '
        Me.PanelButton2.Controls.Add(Me.BtnNo)
        Me.PanelButton2.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButton2.Location = New System.Drawing.Point(466, 0)
        Me.PanelButton2.Name = "PanelButton2"
        Me.PanelButton2.Size = New System.Drawing.Size(100, 60)
        Me.PanelButton2.TabIndex = 1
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
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LabelMessage3)
        Me.Panel1.Controls.Add(Me.LabelMessage2)
        Me.Panel1.Controls.Add(Me.LabelMessage1)
        Me.Panel1.Controls.Add(Me.PictureBoxIcon)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(584, 210)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(80, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 18)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "（関連するひらいだしくんのデータファイルも削除されます）"
        '
        'LabelMessage3
        '
        Me.LabelMessage3.AutoSize = True
        Me.LabelMessage3.Location = New System.Drawing.Point(80, 125)
        Me.LabelMessage3.Name = "LabelMessage3"
        Me.LabelMessage3.Size = New System.Drawing.Size(104, 18)
        Me.LabelMessage3.TabIndex = 2
        Me.LabelMessage3.Text = "よろしいですか？"
        '
        'LabelMessage2
        '
        Me.LabelMessage2.AutoSize = True
        Me.LabelMessage2.Location = New System.Drawing.Point(80, 65)
        Me.LabelMessage2.Name = "LabelMessage2"
        Me.LabelMessage2.Size = New System.Drawing.Size(248, 18)
        Me.LabelMessage2.TabIndex = 1
        Me.LabelMessage2.Text = "指定されたプロジェクトの削除を行います。"
        '
        'LabelMessage1
        '
        Me.LabelMessage1.AutoSize = True
        Me.LabelMessage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelMessage1.Location = New System.Drawing.Point(80, 30)
        Me.LabelMessage1.Name = "LabelMessage1"
        Me.LabelMessage1.Size = New System.Drawing.Size(104, 18)
        Me.LabelMessage1.TabIndex = 0
        Me.LabelMessage1.Text = "ＸＸＸＸＸＸＸＸ"
        '
        'FormDelete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(584, 210)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDelete"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "プロジェクトの削除"
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.PanelButton1.ResumeLayout(False)
        Me.PanelButton2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintDocumentProject As System.Drawing.Printing.PrintDocument
    Friend WithEvents PictureBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents BtnNo As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton1 As System.Windows.Forms.Panel
    Friend WithEvents PanelButton2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelMessage1 As System.Windows.Forms.Label
    Friend WithEvents LabelMessage2 As System.Windows.Forms.Label
    Friend WithEvents LabelMessage3 As System.Windows.Forms.Label
    Friend WithEvents BtnYes As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
