Imports System.IO

Public Class DetailTests

    ''' <summary>
    ''' Saves "Tower A" with 2F (all its files), 1F (only its .PXA), 基礎 (no data file) and 雑工事.
    ''' </summary>
    Private Shared Function SaveTower() As Project
        Dim list = SaveList("Tower A")
        Dim p = list(0)
        p.FloorList.Clear()
        p.AddFloor("2F")
        p.AddFloor("1F")
        p.AddFloor("基礎")
        p.FloorList(0).PathValue = DataFiles(Path.Combine(DataDir, "Tower A", "2F"))
        p.FloorList(0).HeightValue = 3000
        p.FloorList(1).PathValue = Path.Combine(DataDir, "Tower A", "1F.PXA")
        File.WriteAllText(p.FloorList(1).PathValue, "")
        ProjectIO.SaveProject(list)
        Return p
    End Function

    ''' <summary>
    ''' Opens the first project from the main window and runs the user's steps in FormDetail.
    ''' </summary>
    Private Shared Sub Open(steps As Action(Of FormDetail))
        Using f As New FormPorjectList
            f.Show()
            Answer(Of FormDetail)(steps)
            f.BtnOpen.PerformClick()
            f.BtnClose.PerformClick()
        End Using
        Done()
    End Sub

    <Fact>
    Public Sub Job6_OpenShowsFloorsFilesAndErrorsAndKeepsTheMemo()
        Reset()
        SaveTower()
        Open(
            Sub(d)
                Dim floor = Named(Of DataGridView)(d, "DgvFloor")
                Assert.Equal({"2F", "1F", "基礎"}, Column(floor, 0))
                Assert.Equal({"2F.PXA", "1F.PXA", ""}, Column(floor, 1))
                Assert.Equal({3000, 0, 0}, Column(floor, 2).Select(Function(v) CInt(v)))
                Assert.Equal("", floor(1, 0).ErrorText)
                Assert.Equal("躯体数量データファイルが見つかりません。", floor(1, 1).ErrorText)
                Assert.Equal({"雑工事"}, Column(Named(Of DataGridView)(d, "DgvCrude"), 0))
                Assert.Equal("Tower A", Named(Of Label)(d, "LabelProjName").Text)
                Named(Of ExTextBox)(d, "TextMemo").Text = "型枠は" & vbCrLf & "再利用"
                Click(d.BtnClose)
            End Sub)
        Assert.Equal("型枠は" & vbLf & "再利用", ProjectIO.LoadProject()(0).Memo.Replace(vbCr, ""))
    End Sub

End Class
