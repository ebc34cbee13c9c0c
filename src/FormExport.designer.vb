<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExport))
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnAllSelect = New System.Windows.Forms.Button()
        Me.BtnAllDeselect = New System.Windows.Forms.Button()
        Me.lblExportDir = New System.Windows.Forms.Label()
        Me.lblExportPath = New System.Windows.Forms.Label()
        Me.BtnExportPath = New System.Windows.Forms.Button()
        Me.LabelExportFolder = New System.Windows.Forms.Label()
        Me.TextExportPath = New PrjMng.ExTextBox()
        Me.TreeViewProject = New PrjMng.ExTreeView()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnExport
        '
        Me.BtnExport.Enabled = False
        Me.BtnExport.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnExport.Location = New System.Drawing.Point(748, 100)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(130, 50)
        Me.BtnExport.TabIndex = 9
        Me.BtnExport.TabStop = False
        Me.BtnExport.Text = "エクスポート"
        Me.BtnExport.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnClose.Location = New System.Drawing.Point(748, 336)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(130, 50)
        Me.BtnClose.TabIndex = 10
        Me.BtnClose.TabStop = False
        Me.BtnClose.Text = "閉じる"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TreeViewProject)
        Me.Panel1.Location = New System.Drawing.Point(27, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(707, 388)
        Me.Panel1.TabIndex = 2
        '
        'BtnAllSelect
        '
        Me.BtnAllSelect.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnAllSelect.Location = New System.Drawing.Point(27, 17)
        Me.BtnAllSelect.Name = "BtnAllSelect"
        Me.BtnAllSelect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllSelect.TabIndex = 0
        Me.BtnAllSelect.TabStop = False
        Me.BtnAllSelect.Text = "すべて選択"
        Me.BtnAllSelect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAllSelect.UseVisualStyleBackColor = True
        '
        'BtnAllDeselect
        '
        Me.BtnAllDeselect.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnAllDeselect.Location = New System.Drawing.Point(129, 17)
        Me.BtnAllDeselect.Name = "BtnAllDeselect"
        Me.BtnAllDeselect.Size = New System.Drawing.Size(100, 28)
        Me.BtnAllDeselect.TabIndex = 1
        Me.BtnAllDeselect.TabStop = False
        Me.BtnAllDeselect.Text = "すべて解除"
        Me.BtnAllDeselect.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnAllDeselect.UseVisualStyleBackColor = True
        '
        'lblExportDir
        '
        Me.lblExportDir.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExportDir.Location = New System.Drawing.Point(32, 488)
        Me.lblExportDir.Name = "lblExportDir"
        Me.lblExportDir.Size = New System.Drawing.Size(100, 28)
        Me.lblExportDir.TabIndex = 6
        Me.lblExportDir.Text = "フォルダ"
        Me.lblExportDir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExportPath
        '
        Me.lblExportPath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExportPath.Location = New System.Drawing.Point(32, 452)
        Me.lblExportPath.Name = "lblExportPath"
        Me.lblExportPath.Size = New System.Drawing.Size(100, 28)
        Me.lblExportPath.TabIndex = 3
        Me.lblExportPath.Text = "エクスポート先"
        Me.lblExportPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnExportPath
        '
        Me.BtnExportPath.Location = New System.Drawing.Point(610, 452)
        Me.BtnExportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnExportPath.Name = "BtnExportPath"
        Me.BtnExportPath.Size = New System.Drawing.Size(60, 28)
        Me.BtnExportPath.TabIndex = 5
        Me.BtnExportPath.TabStop = False
        Me.BtnExportPath.Text = "参照"
        Me.BtnExportPath.UseVisualStyleBackColor = True
        '
        'LabelExportFolder
        '
        Me.LabelExportFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelExportFolder.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelExportFolder.Location = New System.Drawing.Point(142, 488)
        Me.LabelExportFolder.Name = "LabelExportFolder"
        Me.LabelExportFolder.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelExportFolder.Size = New System.Drawing.Size(461, 28)
        Me.LabelExportFolder.TabIndex = 11
        Me.LabelExportFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextExportPath
        '
        Me.TextExportPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextExportPath.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextExportPath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextExportPath.Location = New System.Drawing.Point(142, 452)
        Me.TextExportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextExportPath.Name = "TextExportPath"
        Me.TextExportPath.Size = New System.Drawing.Size(462, 28)
        Me.TextExportPath.TabIndex = 4
        Me.TextExportPath.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'TreeViewProject
        '
        Me.TreeViewProject.CheckBoxes = True
        Me.TreeViewProject.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TreeViewProject.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeViewProject.Location = New System.Drawing.Point(2, 2)
        Me.TreeViewProject.Name = "TreeViewProject"
        Me.TreeViewProject.Size = New System.Drawing.Size(701, 382)
        Me.TreeViewProject.TabIndex = 0
        '
        'FormExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(900, 534)
        Me.Controls.Add(Me.LabelExportFolder)
        Me.Controls.Add(Me.lblExportPath)
        Me.Controls.Add(Me.TextExportPath)
        Me.Controls.Add(Me.BtnExportPath)
        Me.Controls.Add(Me.lblExportDir)
        Me.Controls.Add(Me.BtnAllDeselect)
        Me.Controls.Add(Me.BtnAllSelect)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnExport)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormExport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "エクスポート"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnAllSelect As System.Windows.Forms.Button
    Friend WithEvents BtnAllDeselect As System.Windows.Forms.Button
    Friend WithEvents TreeViewProject As ExTreeView
    Private WithEvents lblExportDir As System.Windows.Forms.Label
    Private WithEvents lblExportPath As System.Windows.Forms.Label
    Private WithEvents TextExportPath As ExTextBox
    Friend WithEvents BtnExportPath As System.Windows.Forms.Button
    Private WithEvents LabelExportFolder As System.Windows.Forms.Label
End Class
