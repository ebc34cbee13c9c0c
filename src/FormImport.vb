' Lets the user pick an exported project XML file, shows its projects in a checkbox tree, and
' copies the checked ones into the caller's project collection. Load reads the settings. Shown
' then opens the file picker at once, and choosing a file loads the source collection and rebuilds
' the tree through DispProject. Projects whose name already exists in the destination (compared
' ignoring case) are shown in pink with a tooltip, and a non-empty tooltip is what blocks checking
' them. Import copies each floor and crude entry's data files into the data directory under the
' project name, rewrites their paths, appends the projects to the destination and saves it.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Win32

Public Class FormImport

#Region " 定数・変数 "
    'インポート元のパスを記憶しておくレジストリのキー名
    Private ReadOnly RegistryKeyImport As String = "HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\Import"
#End Region

#Region " プロパティ "
    ''' <summary>
    ''' Set from the file chosen in the picker, and stays Nothing until one is chosen. ImportProject
    ''' looks projects up by root node index, so its order must match the order the roots were added
    ''' in DispProject.
    ''' </summary>
    Private MySrcProjectCollection As ProjectCollection
    ''' <summary>
    ''' Imports are appended to this collection, and it is the collection passed to SaveProject.
    ''' </summary>
    Private MyDstProjectCollection As ProjectCollection
    ''' <summary>
    ''' Loaded at Load, before Shown opens the picker. It is used only for the data directory that
    ''' imported files are copied into.
    ''' </summary>
    Private MyProjectSetting As ProjectSetting
#End Region

#Region " コンストラクタ・デストラクタ "
    ''' <summary>
    ''' The given collection is the destination that receives imported projects and is saved.
    ''' </summary>
    Public Sub New(ByVal myCollection As ProjectCollection)
        MyDstProjectCollection = myCollection
        InitializeComponent()
    End Sub

#End Region

#Region " イベント・ハンドラ "
    '読込時の処理
    Private Sub FormImport_Load(sender As Object, e As EventArgs) Handles Me.Load
        'ウィンドウの位置を設定する
        CommonGui.SetWindowLocation(Me)

        Call InitProject()
    End Sub

    '表示時の処理
    Private Sub FormImport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'インポート元のパスを選択させる
        BtnImportPath.PerformClick()
    End Sub

    '全選択ボタンを押下時の処理
    Private Sub BtnAllSelect_Click(sender As Object, e As EventArgs) Handles BtnAllSelect.Click
        ' Only importable roots actually change, because BeforeCheck cancels the check on child
        ' nodes and on roots that carry a tooltip.
        Call SetChecked(TreeViewProject.Nodes, True)
    End Sub

    '全解除ボタンを押下時の処理
    Private Sub BtnAllDeselect_Click(sender As Object, e As EventArgs) Handles BtnAllDeselect.Click
        Call SetChecked(TreeViewProject.Nodes, False)
    End Sub

    '参照ボタンを押下時の処理
    Private Sub BtnImportPath_Click(sender As Object, e As EventArgs) Handles BtnImportPath.Click
        Dim myImportPath As String
        ' The box's current text is the preset. When it is empty, SelectImportPath falls back to
        ' the path stored in the registry.
        myImportPath = SelectImportPath(TextImportPath.Text)
        ' Cancelling leaves the previous path, source collection and tree unchanged.
        If (String.IsNullOrEmpty(myImportPath)) Then Return
        TextImportPath.Text = myImportPath
        ' Replaces the source collection, and DispProject then rebuilds the whole tree from it.
        MySrcProjectCollection = ProjectIO.LoadProject(myImportPath)
        Call DispProject()
    End Sub

    '追加ボタンを押下時の処理
    Private Sub BtnImport_Click(sender As Object, e As EventArgs) Handles BtnImport.Click
        ' Only an explicit No aborts. With YesNo buttons the other result is Yes, which falls
        ' through to the import.
        Select Case MessageDialog.Show(New String() {"指定されたプロジェクトのインポートを行います。", "よろしいですか？"}, "プロジェクトのインポート", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            Case DialogResult.Yes
                'Okなら何もしない
            Case DialogResult.No
                '処理を中断する
                Return
        End Select

        Call ImportProject()

        'インポート完了処理
        MessageDialog.Show(New String() {"指定されたプロジェクトのインポートが完了しました。"}, "プロジェクトのインポート", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        ' Tells the form's opener that projects were added and saved, as opposed to Cancel from
        ' the close button.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    '閉じるボタンを押下時の処理
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    'チェックボックスのチェックを開始した時の処理
    Private Sub TreeViewProject_BeforeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles TreeViewProject.BeforeCheck
        'ルートのノード以外と既に重複しているプロジェクトはチェックできないようにする
        e.Cancel = (e.Node.Level > 0) Or Not (String.IsNullOrEmpty(e.Node.ToolTipText))
    End Sub

    'チェックボックスのチェックを終了した時の処理
    Private Sub TreeViewProject_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeViewProject.AfterCheck
        '全てのノードがチェックがない 又は 全てのノードがチェックがある場合は
        '全選択ボタン及び全解除ボタンは押下不能にする
        BtnAllSelect.Enabled = ExistChecked(TreeViewProject.Nodes, False)
        ' ExistChecked looks only at roots with an empty tooltip, so duplicate projects never
        ' affect these buttons. For example, two importable roots with one checked enable both
        ' buttons.
        BtnAllDeselect.Enabled = ExistChecked(TreeViewProject.Nodes, True)
        '全解除ボタンが押下可能な場合
        BtnImport.Enabled = BtnAllDeselect.Enabled
    End Sub

    'ノードを描画する前に発生
    Private Sub TreeViewProject_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TreeViewProject.DrawNode
        ' Nothing is drawn when the node has no visible area.
        If (e.Bounds.Width = 0) Then Exit Sub
        If (e.Bounds.Height = 0) Then Exit Sub
        Dim myTreeView As TreeView = CType(sender, TreeView)

        'レベル別による表示方法とノード選択による描画を行う
        Select Case e.Node.Level
            ' Level-1 nodes (floor and crude entries) get the floor icon, level-2 nodes (data
            ' files) get the file icon, and roots get no icon.
            Case = 1
                Dim myImage As Bitmap = My.Resources.ImageFloor
                ' The 13x13 icon is placed 7 pixels in from one indent left of the node bounds, so
                ' it fills the space before the text, which is drawn from Bounds.X.
                Dim myRectangle As New Rectangle(e.Bounds.X + 7 - myTreeView.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(myImage, myRectangle)
            Case = 2
                Dim myImage As Bitmap = My.Resources.ImageFile
                Dim myRectangle As New Rectangle(e.Bounds.X + 7 - myTreeView.Indent, e.Bounds.Y + 3, 13, 13)
                e.Graphics.DrawImage(myImage, myRectangle)
        End Select

        'ノード名を描画する
        ' Mono's TextRenderer throws on a node's null NodeFont, where .NET Framework draws with the tree's font.
        TextRenderer.DrawText(e.Graphics, _
                 e.Node.Text, _
                 If(e.Node.NodeFont, myTreeView.Font), _
                 New Point(e.Bounds.X, e.Bounds.Y + 1), _
                 e.Node.ForeColor)
    End Sub
#End Region

#Region " 関数 "
    'マニフェストの初期処理
    Private Sub InitProject()
        MyProjectSetting = ProjectIO.LoadSetting()
    End Sub

    'マニフェストの表示処理
    Private Sub DispProject()
        'フォームの初期化
        TreeViewProject.Nodes.Clear()

        '表示処理
        For Each myProject As Project In MySrcProjectCollection
            'プロジェクトの重複チェック
            Dim existsProject As Boolean = False
            ' Each source project is matched against the whole destination, so a match on any
            ' existing project marks it as a duplicate.
            For Each existingProject As Project In MyDstProjectCollection
                ' Case is ignored: names differing only in case share one project folder.
                If (myProject.ProjectName.Equals(existingProject.ProjectName, StringComparison.OrdinalIgnoreCase)) Then
                    existsProject = True
                    Exit For
                End If
            Next

            'プロジェクトのノードをセットする
            Dim projectNode As TreeNode = CreateTreeNode(myProject.ProjectName, existsProject, True)

            'フロアのノードをセットする
            For Each myFloor As Floor In myProject.FloorList
                Dim projectChildNode As TreeNode
                ' Passing the duplicate flag down makes every child of a duplicate project pink
                ' with the duplicate tooltip as well.
                projectChildNode = DispChildNode(myFloor.DataName, myFloor.PathCheck, myFloor.PathValue, existsProject)
                ' Nodes are not yet in the tree when their Checked value is set, so BeforeCheck
                ' does not run. This is how child nodes can appear checked even though the user
                ' cannot toggle them.
                projectNode.Nodes.Add(projectChildNode)
            Next

            '雑工事のノードをセットする
            For Each myCrude As Crude In myProject.CrudeList
                Dim projectChildNode As TreeNode
                projectChildNode = DispChildNode(myCrude.DataName, myCrude.PathCheck, myCrude.PathValue, existsProject)
                projectNode.Nodes.Add(projectChildNode)
            Next

            'ルートノードを追加する
            TreeViewProject.Nodes.Add(projectNode)
        Next

        '全選択する場合はオフ、すべて解除する場合はオンで判断
        BtnAllSelect.Enabled = ExistChecked(TreeViewProject.Nodes, False)
        BtnAllDeselect.Enabled = ExistChecked(TreeViewProject.Nodes, True)
        ' Same rule as in AfterCheck. It is needed here because setting Checked before nodes are
        ' added raises no check events.
        BtnImport.Enabled = BtnAllDeselect.Enabled
    End Sub

    '子ノード表示処理(フロア、雑工事)
    Private Function DispChildNode(ByVal dataName As String, ByVal pathCheck As Boolean, ByVal pathValue As String, ByVal isDuplicate As Boolean) As TreeNode
        'プロジェクトのノードをセットする
        Dim projectNode As TreeNode = CreateTreeNode(dataName, isDuplicate, True)
        ' Entries with no path, or with pathCheck set, get no file children and stay checked
        ' unless the project is a duplicate.
        If (String.IsNullOrEmpty(pathValue)) Then Return projectNode
        If (pathCheck) Then Return projectNode

        'ひらいだしくんのノードをセットする
        Dim pathSource As String
        Try
            ' The files sit beside the import XML, as ImportChildNode copies them from there.
            pathSource = Path.GetDirectoryName(TextImportPath.Text) & "\" & Path.GetDirectoryName(pathValue) & "\" & _
                         Path.GetFileNameWithoutExtension(pathValue)
            ' Each expected file becomes a child that turns pink when missing; the entry and root
            ' nodes stay checked regardless. Example: import file C:\exp\p.xml with pathValue
            ' A\f1.PXA gives C:\exp\A\f1.PXA, plus .PXAB, .PXAS and .jpg.
            projectNode.Nodes.Add(CreateTreeNode(pathSource & ".PXA", isDuplicate, My.Computer.FileSystem.FileExists(pathSource & ".PXA")))
            projectNode.Nodes.Add(CreateTreeNode(pathSource & ".PXAB", isDuplicate, My.Computer.FileSystem.FileExists(pathSource & ".PXAB")))
            projectNode.Nodes.Add(CreateTreeNode(pathSource & ".PXAS", isDuplicate, My.Computer.FileSystem.FileExists(pathSource & ".PXAS")))
            projectNode.Nodes.Add(CreateTreeNode(pathSource & ".jpg", isDuplicate, My.Computer.FileSystem.FileExists(pathSource & ".jpg")))
        Catch ex As Exception
            Throw
        End Try

        '子ノードを返却して終了
        Return projectNode
    End Function

    '新規ノード作成処理
    Private Function CreateTreeNode(ByVal dataName As String, ByVal isDuplicate As Boolean, ByVal isExist As Boolean) As TreeNode
        ' The duplicate case wins over a missing file. A non-empty tooltip is the marker that
        ' BeforeCheck and ExistChecked treat as not importable.
        Dim myNode As TreeNode
        myNode = New TreeNode(dataName)
        If (isDuplicate) Then
            myNode.Checked = False
            myNode.ForeColor = Color.HotPink
            myNode.ToolTipText = "プロジェクト名が既に登録されているため、インポートできません。"
        ElseIf (Not isExist) Then
            myNode.Checked = False
            myNode.ForeColor = Color.HotPink
            myNode.ToolTipText = "ひらいだしくんのデータファイルが存在しないため、インポートできません。"
        Else
            myNode.Checked = True
            myNode.ForeColor = Color.Black
            myNode.ToolTipText = String.Empty
        End If

        Return myNode
    End Function

    'プロジェクトのインポート処理
    Private Sub ImportProject()
        'プロジェクト選択ノードの数だけ処理を行う
        For Each myTreeNode As TreeNode In TreeViewProject.Nodes
            '未チェックの場合は処理を無視する
            If (Not myTreeNode.Checked) Then Continue For
            '選択されたプロジェクトを本格納する
            Dim myImportProject As Project = MySrcProjectCollection(myTreeNode.Index).DeepCopy
            'インポート先のフォルダ名を設定する
            Dim myImportFolderName As String = MyProjectSetting.PfeDataDir & "\" & myImportProject.ProjectName
            'フロアの全てのファイルについて実行する
            For Each floorItem As Floor In myImportProject.FloorList
                ' PathValue becomes the target .PXA path under the data directory and project
                ' name, or Nothing when the entry had no path. For example, A\f1.PXA in project P
                ' becomes D\P\f1.PXA for data directory D.
                floorItem.PathValue = ImportChildNode(myImportFolderName, floorItem.PathCheck, floorItem.PathValue)
            Next
            '雑工事の全てのファイルについて実行する
            For Each crudeItem As Crude In myImportProject.CrudeList
                crudeItem.PathValue = ImportChildNode(myImportFolderName, crudeItem.PathCheck, crudeItem.PathValue)
            Next

            'プロジェクトを追加する
            MyDstProjectCollection.Add(myImportProject)
        Next

        'ファイルへ書き込む
        ProjectIO.SaveProject(MyDstProjectCollection)

        'しばらく待機する
        Threading.Thread.Sleep(1000)
    End Sub

    '子ノードのインポート処理(フロア、雑工事)
    Private Function ImportChildNode(ByVal folderName As String, ByVal pathCheck As Boolean, ByVal pathValue As String) As String
        ' An entry without a path copies nothing, and its stored path becomes Nothing.
        If (String.IsNullOrEmpty(pathValue)) Then Return Nothing

        'ひらいだしくんの処理を行う
        Dim pathSource As String
        Dim pathTarget As String
        ' Resolved against the import XML's folder, the same way DispChildNode does. For example,
        ' C:\exp\p.xml with A\f1.PXA gives C:\exp\A\f1.
        pathSource = Path.GetDirectoryName(TextImportPath.Text) & "\" & _
                     Path.GetDirectoryName(pathValue) & "\" & _
                     Path.GetFileNameWithoutExtension(pathValue)
        ' The target drops the entry's subfolder, so entries in different subfolders that share a
        ' file name map to the same target.
        pathTarget = folderName & "\" & _
                     Path.GetFileNameWithoutExtension(pathValue)
        Try
            ' Copying is skipped when source and target are the same path. A same-as-below entry
            ' (pathCheck) is copied too, as its path may be a file of its own. Existing targets are
            ' overwritten, and a missing extension is simply not copied.
            If (Not pathSource.Equals(pathTarget)) Then
                ' Equals here is ordinal and case-sensitive, so paths that differ only in letter
                ' case count as different and are copied.
                If (My.Computer.FileSystem.FileExists(pathSource & ".PXA")) Then My.Computer.FileSystem.CopyFile(pathSource & ".PXA", pathTarget & ".PXA", True)
                If (My.Computer.FileSystem.FileExists(pathSource & ".PXAB")) Then My.Computer.FileSystem.CopyFile(pathSource & ".PXAB", pathTarget & ".PXAB", True)
                If (My.Computer.FileSystem.FileExists(pathSource & ".PXAS")) Then My.Computer.FileSystem.CopyFile(pathSource & ".PXAS", pathTarget & ".PXAS", True)
                If (My.Computer.FileSystem.FileExists(pathSource & ".jpg")) Then My.Computer.FileSystem.CopyFile(pathSource & ".jpg", pathTarget & ".jpg", True)
            End If
        Catch ex As Exception
            Throw
        End Try

        ' The returned path always ends in .PXA, whether or not that file existed or was copied.
        Return pathTarget & ".PXA"
    End Function

    '選択したプロジェクトの全子ノードの状態を更新する
    Private Sub SetChecked(treeNodes As TreeNodeCollection, ByVal nodeChecked As Boolean)
        ' Recurses through every level. Each assignment raises BeforeCheck, so duplicates and
        ' child nodes keep their state, and each accepted change raises AfterCheck, which
        ' refreshes the buttons.
        For Each myTreeNode As TreeNode In treeNodes
            myTreeNode.Checked = nodeChecked
            SetChecked(myTreeNode.Nodes, nodeChecked)
        Next
    End Sub

    '選択状態のプロジェクトが存在するか確認する
    '※ただしルートノードが重複している場合はスキップする
    Private Function ExistChecked(ByVal treeNodes As TreeNodeCollection, ByVal nodeChecked As Boolean) As Boolean
        ' Only the given collection is scanned, not the children. Callers pass the root nodes.
        For Each myTreeNode As TreeNode In treeNodes
            If (String.IsNullOrEmpty(myTreeNode.ToolTipText)) Then
                If (myTreeNode.Checked = nodeChecked) Then Return True
            End If
        Next

        ' An empty collection, or one with no importable node in the wanted state, returns False,
        ' which disables the matching button.
        Return False
    End Function

    'インポート元のパスを選択する
    Private Function SelectImportPath(ByVal defaultPath As String) As String
        Dim myOpenFileDialog As New OpenFileDialog

        '既定ファイル名を設定
        If (String.IsNullOrEmpty(defaultPath)) Then defaultPath = DirectCast(Registry.GetValue(RegistryKeyImport, "Path", Nothing), String)
        ' If neither the text box nor the registry supplies a path, or the stored file no longer
        ' exists, the dialog opens with no preset name or folder.
        If (String.IsNullOrEmpty(defaultPath)) Then
            myOpenFileDialog.FileName = String.Empty
            myOpenFileDialog.InitialDirectory = String.Empty
        ElseIf (Not My.Computer.FileSystem.FileExists(defaultPath)) Then
            myOpenFileDialog.FileName = String.Empty
            myOpenFileDialog.InitialDirectory = String.Empty
        Else
            myOpenFileDialog.FileName = Path.GetFileName(defaultPath)
            myOpenFileDialog.InitialDirectory = Path.GetDirectoryName(defaultPath)
        End If

        '対象ファイル設定
        myOpenFileDialog.Filter = "XMLファイル(*.XML)|*.xml|すべてのファイル(*.*)|*.*"
        ' FilterIndex is 1-based, so this selects the XML filter.
        myOpenFileDialog.FilterIndex = 1

        'ダイアログのタイトルを設定
        myOpenFileDialog.Title = "インポートを行うファイルを指定してください"

        '閉じる前に現在のディレクトリを復元するようにする
        myOpenFileDialog.RestoreDirectory = True

        '存在しないファイルの名前が指定されたとき警告を表示する
        '既定値はTrueなので指定する必要はない
        myOpenFileDialog.CheckFileExists = True

        '存在しないパスが指定されたとき警告を表示する
        '既定値はTrueなので指定する必要はない
        myOpenFileDialog.CheckPathExists = True

        If (myOpenFileDialog.ShowDialog() = DialogResult.OK) Then
            ' The path is remembered only when the user confirms, and it is reused the next time
            ' the text box is empty.
            Registry.SetValue(RegistryKeyImport, "Path", myOpenFileDialog.FileName)
            Return myOpenFileDialog.FileName
        End If

        'キャンセルした場合は空白を返す
        Return String.Empty
    End Function
#End Region

End Class
