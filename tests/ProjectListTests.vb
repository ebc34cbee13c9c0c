Imports System.IO

''' <summary>
''' Tests of the main project list window: grid contents, button states, the preview picture, saving
''' on close, the change wizard and delete. Each test resets, saves a list, and opens
''' FormPorjectList. Where a dialog follows a button, its handling is queued with Answer before the
''' click, and Done is called afterwards. The checks then read the grid and the list reloaded from
''' disk.
''' </summary>
Public Class ProjectListTests

    Private Shared Function Grid(f As FormPorjectList) As DataGridView
        Return All(Of DataGridView)(f)(0)
    End Function

    Private Shared Sub SelectRow(f As FormPorjectList, row As Integer)
        ' Column 1 holds the project name; setting the current cell there selects that row for the
        ' buttons.
        Grid(f).CurrentCell = Grid(f)(1, row)
    End Sub

    <Fact>
    Public Sub Job1_ListsTheSavedProjectsAndShowsNoImage()
        Reset()
        Dim list = SaveList("Tower A", "Tower B")
        Using f As New FormPorjectList
            f.Show()
            Dim g = Grid(f)
            Assert.Equal(2, g.Rows.Count)
            Assert.Equal("Tower B", g(1, 1).Value)
            Assert.Equal("Tower B建設", g(2, 1).Value)
            ' The date column joins the date and the first five characters of the time.
            Assert.Equal(list(1).CreateDate & " " & list(1).CreateTime.Substring(0, 5), g(3, 1).Value)
            Assert.True(f.BtnOpen.Enabled AndAlso f.BtnMod.Enabled AndAlso f.BtnDelete.Enabled AndAlso f.BtnExport.Enabled)
            ' With no floor pictures, the box shows its InitialImage.
            Assert.Same(f.PictureBox1.InitialImage, f.PictureBox1.Image)
        End Using
    End Sub

    <Fact>
    Public Sub Job1_PreviewIsTheFirstFloorJpgBesideItsDataFile()
        Reset()
        Dim list As New ProjectCollection
        Dim p As New Project("Tower A", "")
        For Each n In {"2F", "1F", "基礎"}
            p.AddFloor(n)
            p.FloorList(p.FloorList.Count - 1).PathValue = Path.Combine(DataDir, n & ".PXA")
        Next
        list.Add(p)
        ProjectIO.SaveProject(list)
        ' 2F has no picture; 1F and 基礎 have pictures of different widths.
        Call New Bitmap(4, 4).Save(Path.Combine(DataDir, "1F.jpg"), Imaging.ImageFormat.Jpeg)
        Call New Bitmap(8, 8).Save(Path.Combine(DataDir, "基礎.jpg"), Imaging.ImageFormat.Jpeg)
        Using f As New FormPorjectList
            f.Show()
            ' 2F has no .jpg, so the picture of the next floor down, 1F, is shown; width 4 tells
            ' it apart from 基礎's picture, which is 8 wide.
            Assert.Equal(Path.Combine(DataDir, "1F.jpg"), f.PictureBox1.ImageLocation)
            Assert.Equal(4, f.PictureBox1.Image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub Job1_NoFileGivesAnEmptyListWithButtonsOff()
        Reset()
        Using f As New FormPorjectList
            f.Show()
            Assert.Equal(0, Grid(f).Rows.Count)
            ' With no list file only New and Import stay usable.
            Assert.False(f.BtnOpen.Enabled OrElse f.BtnMod.Enabled OrElse f.BtnDelete.Enabled OrElse f.BtnExport.Enabled)
            Assert.True(f.BtnNew.Enabled AndAlso f.BtnImport.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Job14_CloseSavesTheList()
        Reset()
        SaveList("Tower A")
        Dim f As New FormPorjectList
        f.Show()
        ' The list file is deleted before closing, so finding the project afterwards shows that
        ' closing rewrote it.
        File.Delete(Path.Combine(DataDir, "_ProjectList.xml"))
        f.BtnClose.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal("Tower A", ProjectIO.LoadProject()(0).ProjectName)
    End Sub

    <Fact>
    Public Sub Job3_ChangeOpensTheWizardFilledAndOkReplacesTheProject()
        Reset()
        Dim list = SaveList("Tower A", "Tower B")
        ' Tower A: 2F same as 1F below it, and saved without the misc row.
        list(0).FloorList.Insert(0, New Floor("2F") With {.PathCheck = True})
        list(0).FloorUp = 2
        list(0).CrudeList.Clear()
        ProjectIO.SaveProject(list)
        Using f As New FormPorjectList
            f.Show()
            SelectRow(f, 1)
            Answer(Of FormWizard)(
                Sub(w)
                    Assert.Equal("Tower B", Named(Of ExTextBox)(w, "TextData11").Text)
                    Assert.Equal("Tower B建設", Named(Of ExTextBox)(w, "TextData12").Text)
                    Named(Of ExTextBox)(w, "TextData12").Text = "New 建設"
                    Click(w.BtnNext)
                    Click(w.BtnNext)
                    Click(w.BtnNext)
                    Click(w.BtnOK)
                End Sub)
            f.BtnMod.PerformClick()
            ' OK replaces the project, and the grid shows the new 元請 name at once.
            Assert.Equal("New 建設", Grid(f)(2, 1).Value)
            SelectRow(f, 0)
            Answer(Of FormWizard)(
                Sub(w)
                    ' The second column of the height grid shows the same-as-below flags, and the
                    ' misc row is offered again though it was saved without one.
                    Assert.Equal({True, False, False}, Column(Named(Of DataGridView)(w, "DgvHeight"), 1).Select(Function(v) CBool(v)))
                    Assert.Equal({"雑工事"}, Column(Named(Of DataGridView)(w, "DgvCrude"), 0))
                    Named(Of ExTextBox)(w, "TextData11").Text = "Renamed"
                    ' Cancel drops the rename, so Tower A keeps its name in the saved list.
                    Click(w.BtnCancel)
                End Sub)
            f.BtnMod.PerformClick()
            Done()
        End Using
        Dim saved = ProjectIO.LoadProject()
        Assert.Equal({"Tower A", "Tower B"}, saved.Select(Function(p) p.ProjectName))
        Assert.Equal({"Tower A建設", "New 建設"}, saved.Select(Function(p) p.MotoukeName))
    End Sub

    <Fact>
    Public Sub Job4_DeleteAsksThenRemovesTheProjectAndItsFiles()
        Reset()
        Dim list = SaveList("Tower A", "Tower B")
        Dim folder = Path.Combine(DataDir, "Tower B")
        Directory.CreateDirectory(folder)
        DataFiles(Path.Combine(folder, "1F"))
        list(1).FloorList(0).PathValue = Path.Combine(folder, "1F.PXA")
        ProjectIO.SaveProject(list)
        Using f As New FormPorjectList
            f.Show()
            SelectRow(f, 1)
            Answer(Of FormDelete)(
                Sub(d)
                    Assert.Equal("Tower B", d.LabelMessage1.Text)
                    ' No leaves both projects saved.
                    Press(d, DialogResult.No)
                End Sub)
            f.BtnDelete.PerformClick()
            Assert.Equal(2, ProjectIO.LoadProject().Count)
            Answer(Of FormDelete)(Sub(d) Press(d, DialogResult.Yes))
            Dim said As New List(Of String)
            Reply(DialogResult.OK, said)
            f.BtnDelete.PerformClick()
            Done()
            ' The confirmation shows the project name and then the done message.
            Assert.Equal({"Tower B", "指定されたプロジェクトを削除しました。"}, said)
            Assert.Equal(1, Grid(f).Rows.Count)
        End Using
        Assert.Equal({"Tower A"}, ProjectIO.LoadProject().Select(Function(p) p.ProjectName))
        ' Deleting also removes the project's data folder.
        Assert.False(Directory.Exists(folder))
    End Sub

End Class
