Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Tests export and import of projects through the main list's buttons. Export tests give projects
''' their data files, fill FormExport's path and answer its prompts. They then reload the written
''' XML to check that paths became relative and that the files were copied beside it. The import
''' test writes such an exported set, then checks which tree nodes can be ticked, their tooltips,
''' and what reaches the program's list and data folder.
''' </summary>
Public Class ImportExportTests

    <Fact>
    Public Sub Job13_ExportRefusesBadTargetsAndWritesRelativePaths()
        Reset()
        Dim list = SaveList("Tower A")
        list(0).FloorList(0).PathValue = DataFiles(Path.Combine(DataDir, "data", "A1F"))
        ' A floor marked same as below that holds a file of its own.
        list(0).FloorList.Insert(0, New Floor("2F") With {.PathCheck = True, .PathValue = DataFiles(Path.Combine(DataDir, "data", "A2F"))})
        ProjectIO.SaveProject(list)
        Dim outDir = Path.Combine(Root, "out")
        Directory.CreateDirectory(outDir)
        ' A file already in the target folder brings up the prompt that earlier data may be lost.
        File.WriteAllText(Path.Combine(outDir, "old.txt"), "")
        Dim target = Path.Combine(outDir, "list.xml")
        Dim said As New List(Of String)
        Using f As New FormPorjectList
            f.Show()
            Answer(Of FormExport)(
                Sub(x)
                    Assert.True(x.TreeViewProject.Nodes(0).Checked)
                    Dim pathBox = Named(Of ExTextBox)(x, "TextExportPath")
                    ' An empty path and a bare file name are each refused with one message before
                    ' anything is written.
                    For Each bad In {"", "list.xml"}
                        pathBox.Text = bad
                        Reply(DialogResult.OK, said)
                        Click(x.BtnExport)
                    Next
                    pathBox.Text = target
                    ' No to the overwrite prompt writes nothing, as the next check shows.
                    Reply(DialogResult.No, said)
                    Click(x.BtnExport)
                    Assert.False(File.Exists(target))
                    ' Yes runs the export, and OK dismisses the completion notice.
                    Reply(DialogResult.Yes)
                    Reply(DialogResult.OK, said)
                    Click(x.BtnExport)
                End Sub)
            f.BtnExport.PerformClick()
            Done()
        End Using
        Assert.Equal({"エクスポート先が指定されていません。", "エクスポート先の指定が正しくありません。",
                      "エクスポート先のフォルダにデータが存在します。", "以前のデータは失われる可能性がありますが、実行しますか？",
                      "指定されたプロジェクトのエクスポートが完了しました。"}, said)
        ' Exported paths are the project folder plus the file name. This holds even for the 2F
        ' floor marked same-as-below, because it holds a file of its own.
        Assert.Equal({"Tower A\A2F.PXA", "Tower A\A1F.PXA"}, ProjectIO.LoadProject(target)(0).FloorList.Take(2).Select(Function(x) x.PathValue))
        For Each ext In {".PXA", ".PXAB", ".PXAS", ".jpg"}
            Assert.True(File.Exists(Path.Combine(outDir, "Tower A", "A1F" & ext)), ext)
            Assert.True(File.Exists(Path.Combine(outDir, "Tower A", "A2F" & ext)), ext)
        Next
        ' The chosen target is remembered under the current user's registry key.
        Assert.Equal(target, Registry.GetValue("HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\Export", "Path", Nothing))
    End Sub

    <Fact>
    Public Sub Export_IntoTheDataFolderLeavesTheFilesAlreadyThere()
        Reset()
        Dim list = SaveList("Tower A")
        list(0).FloorList(0).PathValue = DataFiles(Path.Combine(DataDir, "Tower A", "1F"))
        ProjectIO.SaveProject(list)
        ' Here the target is the data folder, which already holds the project's files.
        Dim target = Path.Combine(DataDir, "list.xml")
        Using f As New FormPorjectList
            f.Show()
            Answer(Of FormExport)(
                Sub(x)
                    Named(Of ExTextBox)(x, "TextExportPath").Text = target
                    Reply(DialogResult.Yes)
                    Reply(DialogResult.OK)
                    Click(x.BtnExport)
                End Sub)
            f.BtnExport.PerformClick()
            Done()
        End Using
        Assert.Equal("Tower A\1F.PXA", ProjectIO.LoadProject(target)(0).FloorList(0).PathValue)
        Assert.True(File.Exists(Path.Combine(DataDir, "Tower A", "1F.jpg")))
    End Sub

    <Fact>
    Public Sub Job12_ImportMarksDuplicatesAndMissingFilesAndCopiesTheRest()
        Reset()
        SaveList("Tower A")
        Dim pfeData = Path.Combine(Root, "PfeData")
        ProjectIO.SaveSetting(New ProjectSetting With {.PfeDataDir = pfeData})
        ' An exported set: paths relative to the XML, files beside it; Tower C's 1F has no files.
        Dim src = Path.Combine(Root, "in")
        ' TOWER A differs from the registered Tower A only in case.
        Dim exported = SaveList("Tower A", "Tower B", "Tower C", "TOWER A")
        DataFiles(Path.Combine(src, "Tower B", "B1F"))
        exported(1).FloorList(0).PathValue = "Tower B\B1F.PXA"
        ' A floor marked same as below that holds a file of its own.
        DataFiles(Path.Combine(src, "Tower B", "B2F"))
        exported(1).FloorList.Insert(0, New Floor("2F") With {.PathCheck = True, .PathValue = "Tower B\B2F.PXA"})
        ' Tower C's path names C1F, but no files are written for it.
        exported(2).FloorList(0).PathValue = "Tower C\C1F.PXA"
        Dim xml = Path.Combine(src, "list.xml")
        ProjectIO.SaveProject(exported, xml)
        ' SaveList saves the program's list, so the four-project call above replaced it. This call
        ' restores a list holding only Tower A.
        SaveList("Tower A")
        Using f As New FormPorjectList
            f.Show()
            ' The file dialog opens as soon as the import window shows.
            Answer(Of Form)(Sub(d) PickFile(d, xml))
            Answer(Of FormImport)(
                Sub(i)
                    Dim nodes = i.TreeViewProject.Nodes
                    Assert.Equal("プロジェクト名が既に登録されているため、インポートできません。", nodes(0).ToolTipText)
                    ' Only the case differs: its files would go into Tower A's folder.
                    Assert.Equal(nodes(0).ToolTipText, nodes(3).ToolTipText)
                    ' Ticking a duplicate project is undone at once.
                    nodes(0).Checked = True
                    Assert.False(nodes(0).Checked)
                    Assert.True(nodes(1).Checked AndAlso nodes(2).Checked)
                    ' The tooltip sits two levels down, on Tower C's floor node.
                    Assert.Equal("ひらいだしくんのデータファイルが存在しないため、インポートできません。", nodes(2).Nodes(0).Nodes(0).ToolTipText)
                    Assert.Equal("", nodes(1).Nodes(1).Nodes(0).ToolTipText)
                    Reply(DialogResult.Yes)
                    Reply(DialogResult.OK)
                    Click(i.BtnImport)
                End Sub)
            f.BtnImport.PerformClick()
            Done()
            Assert.Equal({"Tower A", "Tower B", "Tower C"}, Column(All(Of DataGridView)(f)(0), 1))
        End Using
        Dim saved = ProjectIO.LoadProject()
        ' Index 1 is Tower B's 1F after the inserted 2F, and it now points into the configured
        ' data folder.
        Assert.Equal(pfeData & "\Tower B\B1F.PXA", saved(1).FloorList(1).PathValue)
        For Each ext In {".PXA", ".PXAB", ".PXAS", ".jpg"}
            Assert.True(File.Exists(Path.Combine(pfeData, "Tower B", "B1F" & ext)), ext)
            Assert.True(File.Exists(Path.Combine(pfeData, "Tower B", "B2F" & ext)), ext)
        Next
    End Sub

End Class
