''' <summary>
''' Lists every stored project in a grid and drives the dialogs that open, create, edit, delete,
''' import, export and configure them. The project collection is loaded once when the form loads,
''' saved after each change and saved again when the form closes. The grid is always rebuilt from
''' that collection by DispProject, and its first column stores each row's position in the
''' collection, which every button handler reads back to find its project. Moving the current cell
''' shows a JPEG preview of the selected project's first floor that has one. Deleting a project also
''' moves its drawing files, and any folder left empty, to the recycle bin.
''' </summary>
Public Class FormPorjectList
    ''' <summary>
    ''' Row count passed to CommonGui.JustGridView, both when the grid is set up and again after
    ''' each refill.
    ''' </summary>
    Private Const DISPLAY_PROJECT As Integer = 15 '一覧表示件数(本)
    ''' <summary>
    ''' The single in-memory list behind the grid; a row's IndexNo value is its position in this
    ''' collection.
    ''' </summary>
    Private MyProjectCollection As ProjectCollection

    ''' <summary>
    ''' The values 0 to 3 are used directly as grid column indexes, so their order must match the
    ''' grid's column order.
    ''' </summary>
    Private Enum ColumnIndexType As Integer
        IndexNo
        ProjectName
        MotoukeName
        UpdateDate
    End Enum

    ''' <summary>
    ''' 画面初期化処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrjList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' InitProject must run before LoadProject, because DispProject writes into the columns
        ' that InitProject aligns.
        CommonGui.SetWindowLocation(Me)
        InitProject()
        LoadProject()
    End Sub

    ''' <summary>
    ''' 画面終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrjList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Every close path ends here, including BtnClose, so the whole collection is written out
        ' one last time.
        SaveProject()
    End Sub

    ''' <summary>
    ''' [プロジェクトを開く]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOpen.Click
        ' DispProject writes the row index into this column, so the value is the project's
        ' position in MyProjectCollection.
        Dim indexNo As Integer = DgvProjectList.Item(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value  '対象Noを取り出す
        Dim ret As DialogResult

        ' The detail form gets the stored project itself, not a copy, and the dialog result is not
        ' acted on; no save happens here, only the one at form close.
        Dim openProjectForm As New FormDetail(MyProjectCollection(indexNo))
        ret = openProjectForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK

            Case DialogResult.Cancel
                '処理なし
        End Select

    End Sub

    ''' <summary>
    ''' [プロジェクトを作成]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNew.Click
        Dim ret As DialogResult
        ' Every new project starts with one floor above ground, the floors "1F" and "基礎", and one
        ' "雑工事" item before the wizard is shown.
        Dim newProject As New Project  '新規プロジェクト格納先一時エリア

        '各項目セット
        newProject.FloorUp = 1
        newProject.AddFloor("1F")
        newProject.AddFloor("基礎")
        newProject.AddCrude("雑工事")

        Dim newProjectForm As New FormWizard(newProject)
        ret = newProjectForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK

            Case DialogResult.Cancel
                Exit Sub '一覧更新せず終了
        End Select

        'プロジェクト作成
        MyProjectCollection.Add(newProject)
        SaveProject()
        ' The new project is appended, so the last row is selected; for example, with 3 existing
        ' projects the count becomes 4 and row 3 is selected.
        DispProject(MyProjectCollection.Count() - 1)

    End Sub

    ''' <summary>
    ''' [プロジェクトを変更]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMod.Click
        Dim ret As DialogResult
        Dim indexNo As Integer = DgvProjectList.Item(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value

        '更新前のデータのシリアライズコピー
        Dim curProject As Project
        ' The wizard edits a deep copy, so on Cancel the stored project stays exactly as it was.
        curProject = MyProjectCollection.Item(indexNo).DeepCopy

        Dim modProjectForm As New PrjMng.FormWizard(curProject, True)
        ret = modProjectForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK

            Case DialogResult.Cancel
                Exit Sub '一覧更新せず終了
        End Select
        ' The current row index equals indexNo, because DispProject numbers IndexNo by row, so
        ' this puts the edited copy in place of the original.
        MyProjectCollection.Item(DgvProjectList.CurrentCell.RowIndex) = curProject
        SaveProject()
        DispProject(DgvProjectList.CurrentCell.RowIndex)
    End Sub

    ''' <summary>
    ''' [プロジェクトを削除]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        Dim indexNo As Integer = DgvProjectList.Item(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value
        ' The name is read before removal so that the completion message can still show it.
        Dim projectName As String = MyProjectCollection.Item(indexNo).ProjectName
        Dim ret = FormDelete.Show(projectName)
        Select Case ret
            Case DialogResult.Yes
                '削除処理継続
            Case DialogResult.No
                Exit Sub '一覧更新せず終了
        End Select

        '図面が存在する場合ファイル削除
        For Each floorIndex As Floor In MyProjectCollection.Item(indexNo).FloorList
            ' The drawing files are removed before the project leaves the collection; if
            ' RemoveProjectFile throws, the handler stops and the project stays listed and
            ' unsaved.
            RemoveProjectFile(floorIndex.PathCheck, floorIndex.PathValue)
        Next
        For Each crudeIndex As Crude In MyProjectCollection.Item(indexNo).CrudeList
            RemoveProjectFile(crudeIndex.PathCheck, crudeIndex.PathValue)
        Next

        '対象Noを削除
        MyProjectCollection.RemoveAt(indexNo)

        '一覧画面更新
        SaveProject()
        ' Selection returns to the first row; if the list is now empty, DispProject disables the
        ' buttons that need a selection.
        DispProject(0)

        '完了メッセージ
        MessageDialog.Show(New String() {projectName, "指定されたプロジェクトを削除しました。"}, "プロジェクトの削除", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' [設定]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSetting.Click
        Dim ret As DialogResult

        Dim settingForm As New FormSetting()
        ' The settings dialog result is ignored; nothing is saved or redrawn here.
        ret = settingForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK

            Case DialogResult.Cancel

        End Select

    End Sub

    ''' <summary>
    ''' [インポート]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImport.Click
        Dim ret As DialogResult

        ' The import form receives MyProjectCollection; on OK the collection is saved and the grid
        ' is rebuilt from it starting at row 0.
        Dim importForm As New FormImport(MyProjectCollection)
        ret = importForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK
                'DB更新
                SaveProject()
                'DB表示
                DispProject(0)

            Case DialogResult.Cancel
        End Select

    End Sub

    ''' <summary>
    ''' [エクスポート]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExport.Click
        Dim ret As DialogResult

        ' The export form receives the collection, but nothing changes here whatever the result;
        ' the Export button is enabled only when at least one row exists.
        Dim exportForm As New FormExport(MyProjectCollection)
        ret = exportForm.ShowDialog()
        Select Case ret
            Case DialogResult.OK

            Case DialogResult.Cancel

        End Select
    End Sub

    ''' <summary>
    ''' [閉じる]ボタン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Closing raises FormClosed, which saves the collection.
        Me.Close()
    End Sub

    ''' <summary>
    ''' セルのフォーカスが変わった時点で発動
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DgvProjectList_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DgvProjectList.CurrentCellChanged
        Dim dataGridView = CType(sender, DataGridView)

        ' With no current row, the preview is cleared rather than left showing the previously
        ' selected project.
        If IsNothing(dataGridView.CurrentRow) Then
            PictureBox1.Image = Nothing
            Exit Sub
        End If

        Dim indexNo As Integer = DgvProjectList.Item(ColumnIndexType.IndexNo, DgvProjectList.CurrentRow.Index).Value  '対象Noを取り出す

        Dim strPath As String
        For Each targetFloor As Floor In MyProjectCollection.Item(indexNo).FloorList
            strPath = targetFloor.PathValue
            If String.IsNullOrEmpty(strPath) Then
                Continue For
            Else
                ' The preview is a .jpg with the same folder and base name as the floor file, for
                ' example D:\p\a\plan.PXA gives D:\p\a\plan.jpg.
                strPath = System.IO.Path.GetDirectoryName(strPath) & "\" & System.IO.Path.GetFileNameWithoutExtension(strPath) & ".jpg"
                If System.IO.File.Exists(strPath) Then
                    ' The first floor in list order whose .jpg exists is shown.
                    ' Mono starts loading ImageLocation at once and throws when it is set again mid-load (.NET loads on paint), and its image loader needs "/" paths.
                    PictureBox1.Load(System.IO.Path.GetFullPath(strPath))
                    Exit Sub
                Else
                    Continue For
                End If
            End If
        Next

        ' No floor had a preview file, so the PictureBox's initial image is shown instead.
        PictureBox1.Image = PictureBox1.InitialImage
    End Sub

    ''' <summary>
    ''' セルのダブルクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DgvProjectList_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvProjectList.CellDoubleClick
        ' A RowIndex of -1 means the header row was clicked, and that must not open a project.
        If e.RowIndex >= 0 Then
            BtnOpen.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' プロジェクトデータの読み込み処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadProject()
        ' The mode is set before loading, and the grid is then filled with row 0 selected.
        ProjectIO.SetProjectMode()
        MyProjectCollection = ProjectIO.LoadProject()
        DispProject(0)
    End Sub

    ''' <summary>
    ''' プロジェクトデータの保存処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveProject()
        ' The whole collection is written each time, not just the changed project.
        ProjectIO.SaveProject(MyProjectCollection)
    End Sub

    ''' <summary>
    ''' プロジェクト内に紐づく図面を全て削除する
    ''' </summary>
    ''' <param name="pathCheck">True:ファイル紐づけなし-False:紐づけあり</param>
    ''' <param name="pathValue">チェック対象のファイル名(フルパス)</param>
    ''' <remarks></remarks>
    Private Sub RemoveProjectFile(ByVal pathCheck As Boolean, ByVal pathValue As String)
        '設定なしのため削除対象無し
        If String.IsNullOrEmpty(pathValue) Then
            ' Empty paths mean no drawing was ever assigned, so there is nothing to delete.
            Exit Sub
        End If

        '図面無しのため図面削除なし
        If pathCheck Then
            ' A True pathCheck marks the item as having no linked drawing, so its path is not used
            ' for deletion.
            Exit Sub
        End If

        Try
            Dim removeFile As String

            '図面ファイル(PXA/PXAB/PXAS/JPG)
            removeFile = System.IO.Path.GetDirectoryName(pathValue) & "\" & System.IO.Path.GetFileNameWithoutExtension(pathValue)
            If My.Computer.FileSystem.FileExists(removeFile & ".PXA") Then
                ' Files go to the recycle bin and only error dialogs are shown; with
                ' UICancelOption.DoNothing, a user cancel does not raise an exception.
                My.Computer.FileSystem.DeleteFile(removeFile & ".PXA", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(removeFile & ".PXAB") Then
                My.Computer.FileSystem.DeleteFile(removeFile & ".PXAB", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(removeFile & ".PXAS") Then
                My.Computer.FileSystem.DeleteFile(removeFile & ".PXAS", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If
            If My.Computer.FileSystem.FileExists(removeFile & ".jpg") Then
                My.Computer.FileSystem.DeleteFile(removeFile & ".jpg", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
            End If

            '図面フォルダー(ディレクトリ)
            removeFile = System.IO.Path.GetDirectoryName(pathValue)
            ' The folder is removed only if nothing else is left in it, so folders shared with
            ' other files survive.
            If My.Computer.FileSystem.DirectoryExists(removeFile) Then
                If IsEmptyDirectory(removeFile) Then
                    My.Computer.FileSystem.DeleteDirectory(removeFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
                End If
            End If

        Catch ex As Exception
            ' Exceptions are rethrown unchanged to BtnDelete_Click.
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' 一覧表示の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitProject()
        With DgvProjectList
            CommonGui.InitGridView(DgvProjectList)
            ' The grid is sized for 15 visible rows before any data is added; DispProject sizes it
            ' again after filling.
            CommonGui.JustGridView(DgvProjectList, DISPLAY_PROJECT)
            .Rows.Clear()

            '表示位置
            .Columns(ColumnIndexType.IndexNo).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(ColumnIndexType.ProjectName).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(ColumnIndexType.MotoukeName).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(ColumnIndexType.UpdateDate).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        End With
    End Sub

    ''' <summary>
    ''' 一覧表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DispProject(ByVal rowIndex As Integer)

        '初期化
        DgvProjectList.Rows.Clear()

        '一覧表示
        '   Noは、インデックスNo
        For idxNo As Integer = 0 To MyProjectCollection.Count() - 1
            DgvProjectList.Rows.Add()
            DgvProjectList.Item(ColumnIndexType.IndexNo, idxNo).Value = idxNo
            DgvProjectList.Item(ColumnIndexType.ProjectName, idxNo).Value = MyProjectCollection.Item(idxNo).ProjectName
            DgvProjectList.Item(ColumnIndexType.MotoukeName, idxNo).Value = MyProjectCollection.Item(idxNo).MotoukeName
            ' Only the first five characters of CreateTime are shown, and it must be at least that
            ' long or Substring throws.
            DgvProjectList.Item(ColumnIndexType.UpdateDate, idxNo).Value = String.Format("{0} {1}", MyProjectCollection.Item(idxNo).CreateDate, MyProjectCollection.Item(idxNo).CreateTime.Substring(0, 5))
        Next

        'フォーカス設定
        If DgvProjectList.RowCount > 0 Then
            ' An out-of-range request selects the last row instead; for example, rowIndex 10 with
            ' 7 rows selects row 6.
            If rowIndex > DgvProjectList.RowCount - 1 Then
                rowIndex = DgvProjectList.RowCount - 1
            End If
            ' Setting CurrentCell raises CurrentCellChanged, which refreshes the preview image.
            DgvProjectList.CurrentCell = DgvProjectList.Item(ColumnIndexType.MotoukeName, rowIndex)
            BtnOpen.Enabled = True
            BtnMod.Enabled = True
            BtnDelete.Enabled = True
            BtnExport.Enabled = True
        Else
            ' An empty list disables every action that reads CurrentRow, since each of those
            ' handlers assumes a selected row exists.
            BtnOpen.Enabled = False
            BtnMod.Enabled = False
            BtnDelete.Enabled = False
            BtnExport.Enabled = False
        End If

        '一覧表示(列幅を再セットしないと正確に動作できない）
        CommonGui.JustGridView(DgvProjectList, DISPLAY_PROJECT)

    End Sub

    ''' <summary>
    ''' フォルダーが空であるか確かめる
    ''' </summary>
    ''' <param name="dir">調査するディレクトリ(フルパス)</param>
    ''' <returns>空である場合はTrueが返される</returns>
    ''' <remarks></remarks>
    Private Function IsEmptyDirectory(ByVal dir As String) As Boolean
        'フォルダーが存在しなければ空
        If Not System.IO.Directory.Exists(dir) Then
            ' A folder that no longer exists counts as empty, so the caller's DirectoryExists
            ' check is what stops a deletion attempt.
            Return True
        End If
        ' If the folder cannot be read, it is reported as not empty, so RemoveProjectFile leaves
        ' it in place.
        Try
            'フォルダ内のすべてのファイル、ディレクトリを調べる
            Dim fsList As String() = System.IO.Directory.GetFileSystemEntries(dir)
            '何もない時は０個
            Return (fsList.Length = 0)
        Catch ex As Exception
            '異常が発生した時は空ではないとする
            Return False
        End Try
    End Function

End Class
