' Lets the user pick projects from a source collection and export them to an XML file, copying
' each entry's companion files alongside it. On load, DispProject builds a tree with one checkable
' root node per project, in collection order. Under each root are its floor and crude entries, and
' under those the expected file paths, shown pink where the file is missing. Export is driven by
' BtnExport_Click, which confirms first and then calls ExportProject. ExportProject finds each
' checked root's project by its node index, deep-copies it, copies its files and rewrites their
' paths, then saves the result and remembers the path in the per-user registry.
Imports System.IO
Imports Microsoft.Win32

Public Class FormExport
    ''' <summary>
    ''' Per-user registry key holding the last export XML path under the value name "Path";
    ''' DispProject reads it and ExportProject writes it.
    ''' </summary>
    Private ReadOnly RegistryKeyExport As String = "HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\Export"

    ''' <summary>
    ''' Projects shown in the tree; ExportProject reads them by index and deep-copies them, so they
    ''' are never modified here.
    ''' </summary>
    Private MySrcProjectCollection As ProjectCollection
    ''' <summary>
    ''' Rebuilt from scratch on every ExportProject call and filled with the modified copies.
    ''' </summary>
    Private MyDstProjectCollection As ProjectCollection

#Region " フォームイベント "

    Public Sub New(myCollection As ProjectCollection)

        ' Stored before InitializeComponent; it is first read in the Load handler.
        MySrcProjectCollection = myCollection

        InitializeComponent()
    End Sub

    ' フォームロード
    Private Sub FormExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ウィンドウの位置と大きさを復元する
        CommonGui.SetWindowLocation(Me)

        ' プロジェクト一覧を表示する
        InitProject()
        ' DispProject also sets TextExportPath, which raises TextChanged and fills
        ' LabelExportFolder.
        DispProject()
    End Sub

    ' すべて選択
    Private Sub BtnAllSelect_Click(sender As Object, e As EventArgs) Handles BtnAllSelect.Click
        ' BeforeCheck cancels changes below level 0, so only the project roots actually change;
        ' this then fires AfterCheck and refreshes the buttons.
        SetChecked(TreeViewProject.Nodes, True)
    End Sub

    ' すべて解除
    Private Sub BtnAllDeselect_Click(sender As Object, e As EventArgs) Handles BtnAllDeselect.Click
        SetChecked(TreeViewProject.Nodes, False)
    End Sub

    ' エクスポート先のパス選択
    Private Sub BtnExportPath_Click(sender As Object, e As EventArgs) Handles BtnExportPath.Click
        ' An empty result means the dialog was cancelled, and the current path is kept.
        Dim selectedPath As String = SelectExportPath(TextExportPath.Text)
        If Not String.IsNullOrEmpty(selectedPath) Then
            TextExportPath.Text = selectedPath
            ' Also set by TextChanged; GetDirectoryName("out.xml") gives "", which leaves the
            ' folder label empty.
            LabelExportFolder.Text = System.IO.Path.GetDirectoryName(selectedPath)
        End If
    End Sub

    ' エクスポート先のフォルダ選択
    Private Sub BtnExportDir_Click(sender As Object, e As EventArgs)
        ' This handler has no Handles clause, so it runs only if it is wired up elsewhere.
        Dim selectedPath As String = SelectExportFolder(LabelExportFolder.Text)
        If Not String.IsNullOrEmpty(selectedPath) Then
            LabelExportFolder.Text = selectedPath
        End If
    End Sub

    ' エクスポート実行
    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles BtnExport.Click

        ' エクスポート先が指定されていない
        If String.IsNullOrEmpty(TextExportPath.Text) Then
            ' Export is not attempted without a target file.
            Call MessageDialog.Show(New String() {"エクスポート先が指定されていません。"}, "プロジェクトのエクスポート", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' エクスポート先のフォルダが存在しない
        If String.IsNullOrEmpty(LabelExportFolder.Text) Then
            ' The folder label is empty when the path has no directory part, for example a bare
            ' "out.xml" or a root such as "C:\".
            Call MessageDialog.Show(New String() {"エクスポート先の指定が正しくありません。"}, "プロジェクトのエクスポート", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        '
        '   実行確認
        '
        ' エクスポート先のフォルダが空の場合
        If IsEmptyDirectory(LabelExportFolder.Text) Then

            ' A missing or empty folder gets the milder Question prompt; No is the default button
            ' in both prompts.
            Select Case MessageDialog.Show(New String() {"指定されたプロジェクトのエクスポートを行います。", "よろしいですか？"}, "プロジェクトのエクスポート", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                Case Windows.Forms.DialogResult.Yes
                    ' Do Nothing

                Case Windows.Forms.DialogResult.No
                    ' No
                    Exit Sub

            End Select

            ' エクスポート先にすでにファイルが存在する場合
        Else

            ' Reached when the folder has entries or cannot be listed; existing companion files
            ' and the XML are overwritten.
            Select Case MessageDialog.Show(New String() {"エクスポート先のフォルダにデータが存在します。", "以前のデータは失われる可能性がありますが、実行しますか？"}, "プロジェクトのエクスポート", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
                Case Windows.Forms.DialogResult.Yes
                    ' Do Nothing

                Case Windows.Forms.DialogResult.No
                    ' No
                    Exit Sub

            End Select

        End If

        '
        '   実行処理
        '

        ' プロジェクトのエクスポート
        ExportProject()

        '
        '   処理完了
        '

        Call MessageDialog.Show(New String() {"指定されたプロジェクトのエクスポートが完了しました。"}, "プロジェクトのエクスポート", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

        ' 終了
        DialogResult = Windows.Forms.DialogResult.OK

        ' ウィンドウを閉じる
        Close()

    End Sub

    ' 閉じるボタン押下
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        ' 中止
        DialogResult = Windows.Forms.DialogResult.Cancel

        ' ウィンドウを閉じる
        Close()
    End Sub

    ' パス変更イベント
    Private Sub TextExportPath_TextChanged(sender As Object, e As EventArgs) Handles TextExportPath.TextChanged
        ' Keeps LabelExportFolder in step with the path, including when DispProject loads a null
        ' registry value.
        If String.IsNullOrEmpty(TextExportPath.Text) Then
            LabelExportFolder.Text = ""
        Else
            LabelExportFolder.Text = System.IO.Path.GetDirectoryName(TextExportPath.Text)
        End If
    End Sub

#End Region

#Region " treeviewイベント "

    ' チェックボックス変更前
    Private Sub TreeViewProject_BeforeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewProject.BeforeCheck

        ' プロジェクト直下のフロアのみチェックボックスを表示する
        e.Cancel = (e.Node.Level > 0)
    End Sub

    ' チェックボックス変更後
    Private Sub TreeViewProject_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeViewProject.AfterCheck

        ' ボタンのenable状態更新
        BtnAllSelect.Enabled = ExistChecked(TreeViewProject.Nodes, False)
        ' ExistChecked looks only at the root nodes, so export is enabled exactly when at least
        ' one project is checked.
        BtnAllDeselect.Enabled = ExistChecked(TreeViewProject.Nodes, True)
        ' Export and Deselect All are enabled under the same condition.
        BtnExport.Enabled = BtnAllDeselect.Enabled

    End Sub

    ' 描画イベント
    Private Sub TreeViewProject_DrawNode(sender As Object, e As DrawTreeNodeEventArgs) Handles TreeViewProject.DrawNode

        '   TreeNode は幅を持たないため、新しく追加する場合は null と判定される
        ' 一旦、Bounds.Width = 0 && Bounds.Height = 0 の場合はNULL描画されるためそれを回避する

        If e.Bounds.Width = 0 Then
            ' Zero-sized bounds come from nodes not yet laid out; drawing them would paint at the
            ' origin.
            Exit Sub
        End If
        If e.Bounds.Height = 0 Then
            Exit Sub
        End If

        ' ノードの描画
        Dim tree As TreeView = CType(sender, TreeView)

        ' アイコン描画
        Select Case e.Node.Level
            ' フロア
            Case Is = 1
                ' フロアアイコン表示
                Dim bmp As Bitmap = Global.PrjMng.My.Resources.ImageFloor
                ' The 13x13 icon sits one indent to the left of the text, with X offset 7 and Y
                ' offset 3; level 0 project nodes get no icon.
                Dim r As New Rectangle(e.Bounds.X + 7 - tree.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(bmp, r)

            ' 荒地図ファイル
            Case Is = 2
                ' 荒地図アイコン表示
                Dim bmp As Bitmap = Global.PrjMng.My.Resources.ImageFile
                ' Level 2 nodes are the file paths that DispChildNode adds.
                Dim r As New Rectangle(e.Bounds.X + 7 - tree.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(bmp, r)
        End Select

        ' テキスト描画
        Dim p As New Point(e.Bounds.X, e.Bounds.Y + 1)

        ' テキスト描画
        ' Mono's TextRenderer throws on a node's null NodeFont, where .NET Framework draws with the tree's font.
        TextRenderer.DrawText(e.Graphics, e.Node.Text, If(e.Node.NodeFont, tree.Font), p, e.Node.ForeColor)

    End Sub

#End Region

#Region " 内部処理 "

    ' プロジェクト一覧の初期化
    Private Sub InitProject()
    End Sub

    ' プロジェクト一覧の表示
    Private Sub DispProject()

        ' 既存のtreenodeを削除
        TreeViewProject.Nodes.Clear()

        ' プロジェクト直下のTreeNodeを作成
        For Each myProject As Project In MySrcProjectCollection

            ' プロジェクト挿入
            Dim prjTreeNode As New TreeNode(myProject.ProjectName)

            ' フロアをプロジェクト直下に展開する
            For Each myFloor As Floor In myProject.FloorList
                ' Floors and crude entries are both level 1 children, floors first; their order
                ' has no effect on export, which reads the project object.
                prjTreeNode.Nodes.Add(DispChildNode(myFloor.DataName, myFloor.PathCheck, myFloor.PathValue))
            Next

            ' 雑工事を展開する
            For Each myCrude As Crude In myProject.CrudeList
                ' Same display rule as for floors.
                prjTreeNode.Nodes.Add(DispChildNode(myCrude.DataName, myCrude.PathCheck, myCrude.PathValue))
            Next

            ' treeviewに追加
            TreeViewProject.Nodes.Add(prjTreeNode)
        Next

        ' すべてtrueに設定
        SetChecked(TreeViewProject.Nodes, True)

        ' エクスポート先のパスを設定
        TextExportPath.Text = DirectCast(Registry.GetValue(RegistryKeyExport, "Path", Nothing), String)

    End Sub

    ' ノードをツリーに追加する
    Private Function DispChildNode(dataName As String, pathCheck As Boolean, pathValue As String) As TreeNode

        ' ノードを作成
        Dim prjTreeNode As New TreeNode(dataName)

        ' NULLの場合はキャンセル
        If String.IsNullOrEmpty(pathValue) Then
            ' With no path, the entry is shown without file children.
            Return prjTreeNode
        End If

        ' パス固定の場合はキャンセル
        If pathCheck Then
            ' When PathCheck is set, the entry is shown without file children.
            Return prjTreeNode
        End If

        ' フルパス
        Try

            ' 新規treenodeを作成
            Dim myTreeNode As TreeNode

            ' Drops the extension from the stored path, so "C:\a\b.PXA" becomes "C:\a\b"; the four
            ' companion files are then built from this base.
            Dim fileFullPath As String = System.IO.Path.GetDirectoryName(pathValue) & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)

            ' .PXA
            myTreeNode = New TreeNode(fileFullPath & ".PXA")
            ' Existing files are drawn black and missing ones light pink; DrawNode uses this
            ' ForeColor for the text.
            myTreeNode.ForeColor = If(My.Computer.FileSystem.FileExists(fileFullPath & ".PXA"), Color.Black, Color.LightPink)
            prjTreeNode.Nodes.Add(myTreeNode)

            ' PXAB
            myTreeNode = New TreeNode(fileFullPath & ".PXAB")
            myTreeNode.ForeColor = If(My.Computer.FileSystem.FileExists(fileFullPath & ".PXAB"), Color.Black, Color.LightPink)
            prjTreeNode.Nodes.Add(myTreeNode)

            ' PXAS
            myTreeNode = New TreeNode(fileFullPath & ".PXAS")
            myTreeNode.ForeColor = If(My.Computer.FileSystem.FileExists(fileFullPath & ".PXAS"), Color.Black, Color.LightPink)
            prjTreeNode.Nodes.Add(myTreeNode)

            ' jpg
            myTreeNode = New TreeNode(fileFullPath & ".jpg")
            myTreeNode.ForeColor = If(My.Computer.FileSystem.FileExists(fileFullPath & ".jpg"), Color.Black, Color.LightPink)
            prjTreeNode.Nodes.Add(myTreeNode)

        Catch ex As Exception
            ' Rethrows unchanged, so a path error aborts the form load.
            Throw
        End Try

        Return prjTreeNode

    End Function

    ' プロジェクトのエクスポート
    Private Sub ExportProject()

        ' 空のプロジェクトコレクションを作成
        MyDstProjectCollection = New ProjectCollection

        ' Root node order matches MySrcProjectCollection because DispProject adds one root per
        ' project in order; the index lookup below depends on this.
        Dim prjTreeNode As TreeNode

        ' checkされたプロジェクトを取得し、プロジェクトコレクションに追加
        For Each prjTreeNode In TreeViewProject.Nodes

            ' Treenodeが非チェックの場合はスキップ
            If prjTreeNode.Checked = False Then
                ' Only root nodes can be checked, so this per-project skip is the entire
                ' selection.
                Continue For
            End If

            ' プロジェクトをコピー
            Dim myProject As Project = MySrcProjectCollection(prjTreeNode.Index).DeepCopy

            ' フロアの処理
            For Each myFloor As Floor In myProject.FloorList
                ' Replaces the absolute path with one relative to the export folder, or with
                ' Nothing when it was empty.
                myFloor.PathValue = ExportChildNode(myProject.ProjectName, myFloor.PathCheck, myFloor.PathValue)
            Next

            ' 雑工事の処理
            For Each myCrude As Crude In myProject.CrudeList
                myCrude.PathValue = ExportChildNode(myProject.ProjectName, myCrude.PathCheck, myCrude.PathValue)
            Next

            ' コレクションに追加
            MyDstProjectCollection.Add(myProject)
        Next

        ' xml形式でエクスポートする
        ProjectIO.SaveProject(MyDstProjectCollection, TextExportPath.Text)

        ' レジストリに保存
        Registry.SetValue(RegistryKeyExport, "Path", TextExportPath.Text)

        ' 処理後、1秒停止（エクスプローラーが反応しない暫定対策）
        System.Threading.Thread.Sleep(1000)

    End Sub

    ' パス先のファイルをコピーする
    Private Function ExportChildNode(folderName As String, pathCheck As Boolean, pathValue As String) As String

        ' パスの指定がない場合はキャンセル
        If String.IsNullOrEmpty(pathValue) Then
            ' The caller stores this Nothing as the entry's PathValue.
            Return Nothing
        End If

        ' 基準パス
        Dim srcFileFullPath As String = Path.GetDirectoryName(pathValue) & "\" & Path.GetFileNameWithoutExtension(pathValue)

        ' コピー先のファイル名
        Dim dstFileFullPath As String = folderName & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)

        ' ノードの処理
        Try

            ' Files already at the target inside the export folder are not copied onto themselves. A
            ' same-as-below entry (pathCheck) is copied too, as its path may be a file of its own.
            If Path.GetFullPath(srcFileFullPath).Equals(Path.GetFullPath(Path.GetDirectoryName(TextExportPath.Text) & "\" & dstFileFullPath)) = False Then

                ' 使用するファイルをコピー
                If My.Computer.FileSystem.FileExists(srcFileFullPath & ".PXA") Then
                    ' Missing companion files are skipped without error; overwrite is True, so
                    ' existing targets are replaced.
                    My.Computer.FileSystem.CopyFile(srcFileFullPath & ".PXA", Path.GetDirectoryName(TextExportPath.Text) & "\" & dstFileFullPath & ".PXA", True)
                End If
                If My.Computer.FileSystem.FileExists(srcFileFullPath & ".PXAB") Then
                    My.Computer.FileSystem.CopyFile(srcFileFullPath & ".PXAB", Path.GetDirectoryName(TextExportPath.Text) & "\" & dstFileFullPath & ".PXAB", True)
                End If
                If My.Computer.FileSystem.FileExists(srcFileFullPath & ".PXAS") Then
                    My.Computer.FileSystem.CopyFile(srcFileFullPath & ".PXAS", Path.GetDirectoryName(TextExportPath.Text) & "\" & dstFileFullPath & ".PXAS", True)
                End If
                If My.Computer.FileSystem.FileExists(srcFileFullPath & ".jpg") Then
                    My.Computer.FileSystem.CopyFile(srcFileFullPath & ".jpg", Path.GetDirectoryName(TextExportPath.Text) & "\" & dstFileFullPath & ".jpg", True)
                End If

            End If

        Catch ex As Exception
            ' Rethrows, so a failed copy propagates out of BtnExport_Click, and neither the
            ' success message nor the save happens.
            Throw
        End Try

        ' 荒地図は末尾のみ返却する
        Return dstFileFullPath & ".PXA"
    End Function

    ' チェックを一括設定する
    Private Sub SetChecked(treeNodes As TreeNodeCollection, nodeChecked As Boolean)

        For Each myTreeNode As TreeNode In treeNodes
            myTreeNode.Checked = nodeChecked
            ' Recurses through every level, but BeforeCheck cancels changes on nodes below the
            ' root, so only the roots end up changed.
            SetChecked(myTreeNode.Nodes, nodeChecked)
        Next
    End Sub

    ' チェックの存在を調べる
    Private Function ExistChecked(treeNodes As TreeNodeCollection, nodeChecked As Boolean) As Boolean

        For Each myTreeNode As TreeNode In treeNodes
            ' Does not recurse; it looks only at the collection it is given.
            If myTreeNode.Checked = nodeChecked Then
                Return True
            End If
        Next

        Return False
    End Function

    ' エクスポート先のパスを選択する
    Private Function SelectExportPath(defaultPath As String) As String

        ' The open dialog is used to name a save target; neither check is enabled, so a new file
        ' name can be typed.
        Dim openFileDiag As New OpenFileDialog

        ' 初期表示するファイル、フォルダ名を指定する
        If String.IsNullOrEmpty(defaultPath) Then
            openFileDiag.FileName = String.Empty
            openFileDiag.InitialDirectory = String.Empty
        Else
            openFileDiag.FileName = System.IO.Path.GetFileName(defaultPath)
            openFileDiag.InitialDirectory = System.IO.Path.GetDirectoryName(defaultPath)
        End If

        ' フィルター設定 XMLファイルのみ選択
        openFileDiag.Filter = "XMLファイル(*.XML)|*.xml|すべてのファイル(*.*)|*.*"
        ' FilterIndex is 1-based, so this selects the XML filter.
        openFileDiag.FilterIndex = 1

        ' ウィンドウタイトル
        openFileDiag.Title = "エクスポート先のファイルを指定してください"

        ' ダイアログボックスを閉じる前に、カレントディレクトリを元に戻す
        openFileDiag.RestoreDirectory = True

        ' 存在しないファイルの名前が指定されたとき警告を表示する
        openFileDiag.CheckFileExists = False

        ' 存在しないパスが指定されたとき警告を表示する
        openFileDiag.CheckPathExists = False

        ' ダイアログを表示する
        If (openFileDiag.ShowDialog = DialogResult.OK) Then
            ' The full path of the chosen file is returned, whether or not it exists yet.
            Return openFileDiag.FileName
        End If

        Return String.Empty
    End Function

    ' エクスポート先のフォルダを選択する
    Private Function SelectExportFolder(defaultDir As String) As String

        Dim folderBrowserDialog As New FolderBrowserDialog

        ' ダイアログ上部の説明テキスト
        folderBrowserDialog.Description = "エクスポート先のフォルダを指定してください。"

        ' ルートフォルダ 選択範囲を制限する
        folderBrowserDialog.RootFolder = Environment.SpecialFolder.Desktop

        '最初に選択するフォルダ
        folderBrowserDialog.SelectedPath = defaultDir

        ' 新しいフォルダを作成するボタンを表示する
        folderBrowserDialog.ShowNewFolderButton = True

        ' ダイアログを表示する
        If (folderBrowserDialog.ShowDialog(Me) = DialogResult.OK) Then
            ' An empty string means the dialog was cancelled; callers test for that.
            Return folderBrowserDialog.SelectedPath
        End If

        Return String.Empty
    End Function

    ' 空のフォルダが存在するか
    Private Function IsEmptyDirectory(dir As String) As Boolean

        ' フォルダが存在しない場合はTrue
        If Directory.Exists(dir) = False Then
            ' A folder that does not yet exist counts as empty, so the user gets the milder
            ' confirmation.
            Return True
        End If

        Dim fse As String()
        Try
            fse = Directory.GetFileSystemEntries(dir)
            Return (fse.Length = 0)

        Catch
            ' If the folder cannot be listed, it is treated as non-empty, which brings up the
            ' overwrite warning.
            Return False
        End Try
    End Function

#End Region

End Class
