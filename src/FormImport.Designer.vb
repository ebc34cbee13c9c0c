<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImport))
        Me.BtnImport = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TreeViewProject = New PrjMng.ExTreeView()
        Me.BtnAllSelect = New System.Windows.Forms.Button()
        Me.BtnAllDeselect = New System.Windows.Forms.Button()
        Me.lblImportPath = New System.Windows.Forms.Label()
        Me.BtnImportPath = New System.Windows.Forms.Button()
        Me.TextImportPath = New PrjMng.ExTextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnImport
        '
        Me.BtnImport.Enabled = False
        Me.BtnImport.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnImport.Location = New System.Drawing.Point(748, 100)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(130, 50)
        Me.BtnImport.TabIndex = 6
        Me.BtnImport.TabStop = False
        Me.BtnImport.Text = "インポート"
        Me.BtnImport.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.BtnClose.Location = New System.Drawing.Point(748, 336)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(130, 50)
        Me.BtnClose.TabIndex = 7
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
        'TreeViewProject
        '
        Me.TreeViewProject.CheckBoxes = True
        Me.TreeViewProject.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawText
        Me.TreeViewProject.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeViewProject.Location = New System.Drawing.Point(2, 2)
        Me.TreeViewProject.Name = "TreeViewProject"
        Me.TreeViewProject.ShowNodeToolTips = True
        Me.TreeViewProject.Size = New System.Drawing.Size(701, 382)
        Me.TreeViewProject.TabIndex = 0
        '
        'BtnAllSelect
        '
        Me.BtnAllSelect.Enabled = False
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
        Me.BtnAllDeselect.Enabled = False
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
        'lblImportPath
        '
        Me.lblImportPath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblImportPath.Location = New System.Drawing.Point(32, 452)
        Me.lblImportPath.Name = "lblImportPath"
        Me.lblImportPath.Size = New System.Drawing.Size(100, 28)
        Me.lblImportPath.TabIndex = 3
        Me.lblImportPath.Text = "インポート元"
        Me.lblImportPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnImportPath
        '
        Me.BtnImportPath.Location = New System.Drawing.Point(610, 452)
        Me.BtnImportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.BtnImportPath.Name = "BtnImportPath"
        Me.BtnImportPath.Size = New System.Drawing.Size(60, 28)
        Me.BtnImportPath.TabIndex = 5
        Me.BtnImportPath.TabStop = False
        Me.BtnImportPath.Text = "参照"
        Me.BtnImportPath.UseVisualStyleBackColor = True
        '
        'TextImportPath
        '
        Me.TextImportPath.BackColor = System.Drawing.SystemColors.Window
        Me.TextImportPath.BorderColor = System.Drawing.SystemColors.Desktop
        Me.TextImportPath.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextImportPath.Location = New System.Drawing.Point(142, 452)
        Me.TextImportPath.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextImportPath.Name = "TextImportPath"
        Me.TextImportPath.Size = New System.Drawing.Size(462, 28)
        Me.TextImportPath.TabIndex = 4
        Me.TextImportPath.TextPadding = New System.Windows.Forms.Padding(3)
        '
        'FormImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(900, 534)
        Me.Controls.Add(Me.lblImportPath)
        Me.Controls.Add(Me.TextImportPath)
        Me.Controls.Add(Me.BtnImportPath)
        Me.Controls.Add(Me.BtnAllDeselect)
        Me.Controls.Add(Me.BtnAllSelect)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnImport)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormImport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "インポート"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnImport As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnAllSelect As System.Windows.Forms.Button
    Friend WithEvents BtnAllDeselect As System.Windows.Forms.Button
    Friend WithEvents TreeViewProject As PrjMng.ExTreeView
    Private WithEvents lblImportPath As System.Windows.Forms.Label
    Private WithEvents TextImportPath As PrjMng.ExTextBox
    Friend WithEvents BtnImportPath As System.Windows.Forms.Button
End Class
