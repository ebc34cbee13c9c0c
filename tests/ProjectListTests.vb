Imports System.IO

Public Class ProjectListTests

    Private Shared Function Grid(f As FormPorjectList) As DataGridView
        Return All(Of DataGridView)(f)(0)
    End Function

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
            Assert.Equal(list(1).CreateDate & " " & list(1).CreateTime.Substring(0, 5), g(3, 1).Value)
            Assert.True(f.BtnOpen.Enabled AndAlso f.BtnMod.Enabled AndAlso f.BtnDelete.Enabled AndAlso f.BtnExport.Enabled)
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
        File.Delete(Path.Combine(DataDir, "_ProjectList.xml"))
        f.BtnClose.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Equal("Tower A", ProjectIO.LoadProject()(0).ProjectName)
    End Sub

End Class
