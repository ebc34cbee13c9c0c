Imports System.IO

Public Class DetailTests

    ''' <summary>
    ''' Saves "Tower A" with 2F (all its files), 1F (only its .PXA), 基礎 (no data file) and 雑工事.
    ''' </summary>
    Private Shared Function SaveTower() As Project
        Dim list = SaveList("Tower A")
        Dim p = list(0)
        ' Clearing first leaves exactly three floors, added top to bottom, which is the row order
        ' the grid checks expect.
        p.FloorList.Clear()
        p.AddFloor("2F")
        p.AddFloor("1F")
        p.AddFloor("基礎")
        ' 2F points at the .PXA of a full set written by DataFiles, and its height 3000 shows in
        ' the third grid column.
        p.FloorList(0).PathValue = DataFiles(Path.Combine(DataDir, "Tower A", "2F"))
        p.FloorList(0).HeightValue = 3000
        p.FloorList(1).PathValue = Path.Combine(DataDir, "Tower A", "1F.PXA")
        ' 1F gets only an empty .PXA, so it is the one row whose file cell should carry an error;
        ' 基礎 keeps no path and shows an empty file cell.
        File.WriteAllText(p.FloorList(1).PathValue, "")
        ProjectIO.SaveProject(list)
        Return p
    End Function

    <Fact>
    Public Sub Job6_OpenShowsFloorsFilesAndErrorsAndKeepsTheMemo()
        Reset()
        SaveTower()
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                Dim floor = Named(Of DataGridView)(d, "DgvFloor")
                Assert.Equal({"2F", "1F", "基礎"}, Column(floor, 0))
                Assert.Equal({"2F.PXA", "1F.PXA", ""}, Column(floor, 1))
                Assert.Equal({3000, 0, 0}, Column(floor, 2).Select(Function(v) CInt(v)))
                Assert.Equal("", floor(1, 0).ErrorText)
                ' The error goes on 1F's file cell, not its name cell.
                Assert.Equal("躯体数量データファイルが見つかりません。", floor(1, 1).ErrorText)
                Assert.Equal({"雑工事"}, Column(Named(Of DataGridView)(d, "DgvCrude"), 0))
                Assert.Equal("Tower A", Named(Of Label)(d, "LabelProjName").Text)
                ' The memo is typed with CRLF and is saved only by closing the window.
                Named(Of ExTextBox)(d, "TextMemo").Text = "型枠は" & vbCrLf & "再利用"
                Click(d.BtnClose)
            End Sub)
        ' Carriage returns are removed before comparing, so the check holds whether the saved memo
        ' keeps CRLF or only LF.
        Assert.Equal("型枠は" & vbLf & "再利用", ProjectIO.LoadProject()(0).Memo.Replace(vbCr, ""))
    End Sub

    ''' <summary>
    ''' Saves "Tower A" with 2F and 1F (no data yet) and 基礎 (a data file written by the
    ''' drawing program); returns that file.
    ''' </summary>
    Private Shared Function SaveWithFoundation() As String
        Dim list = TowerA()
        Dim p = list(0)
        ' Index 1 is 1F, and its height reaches the drawing program as /h:3000.
        p.FloorList(1).HeightValue = 3000
        p.FloorList(2).PathValue = Path.Combine(DataDir, "src", "基礎.PXA")
        Directory.CreateDirectory(Path.Combine(DataDir, "src"))
        File.WriteAllText(p.FloorList(2).PathValue, "foundation")
        ProjectIO.SaveProject(list)
        Return p.FloorList(2).PathValue
    End Function

    <Fact>
    Public Sub Job7_FloorWithoutDataIsCopiedFromTheFloorBelowAndOpened()
        Reset()
        ' UseStandIns returns the data folder where the drawing program's new files are expected.
        Dim pfeData = UseStandIns()
        Dim source = SaveWithFoundation()
        Dim said As New List(Of String)
        Dim out As String = Nothing
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                Dim floor = Named(Of DataGridView)(d, "DgvFloor")
                out = Printed(
                    Sub()
                        ' Yes on 1F (column 1, row 1) copies from the nearest floor below that has
                        ' data, 基礎.
                        Reply(DialogResult.Yes, said)
                        DoubleClickCell(floor, 1, 1)
                        ' Next comes 2F: 1F now has data, so it becomes the copy source.
                        Reply(DialogResult.Yes, said)
                        DoubleClickCell(floor, 1, 0)
                    End Sub)
                Assert.Equal({"2F.PXA", "1F.PXA", "基礎.PXA"}, Column(floor, 1))
                Click(d.BtnClose)
            End Sub)
        Dim made1F = pfeData & "\Tower A\1F.PXA"
        Dim made2F = pfeData & "\Tower A\2F.PXA"
        ' Each answered prompt here adds three entries to said, so index 2 belongs to the first
        ' prompt and index 5 to the second.
        Assert.Equal("複写元 : 基礎", said(2))
        Assert.Equal("複写元 : 1F", said(5))
        Assert.Contains("made " & made1F & " from " & source & " (/c /l:0 /h:3000 /n:Tower A1F /p:" & made1F & ")", out)
        Assert.Contains("opened " & made1F & " (/m /l:0 /h:3000 /n:Tower A1F)", out)
        Assert.Contains("opened " & made2F & " (/m /l:0 /h:0 /n:Tower A2F)", out)
        ' 2F was copied from 1F, itself a copy of 基礎, so it holds 基礎's text.
        Assert.Equal("foundation", File.ReadAllText(Path.Combine(pfeData, "Tower A", "2F.PXA")))
        Assert.Equal({made2F, made1F, source}, ProjectIO.LoadProject()(0).FloorList.Select(Function(f) f.PathValue))
    End Sub

    <Fact>
    Public Sub Job7_NoAsksForNewDataAndCancelStartsNothing()
        Reset()
        Dim pfeData = UseStandIns()
        SaveWithFoundation()
        Dim said As New List(Of String)
        Dim out As String = Nothing
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                Dim floor = Named(Of DataGridView)(d, "DgvFloor")
                out = Printed(
                    Sub()
                        ' 2F: the floor below with data is 基礎, past 1F; Cancel stops there.
                        Reply(DialogResult.Cancel, said)
                        DoubleClickCell(floor, 1, 0)
                        ' 2F again: No, then new data.
                        Reply(DialogResult.No)
                        ' OK answers the notice that new data will be used, which lands at
                        ' said(3), right after the three entries of the cancelled prompt.
                        Reply(DialogResult.OK, said)
                        DoubleClickCell(floor, 1, 0)
                    End Sub)
                Click(d.BtnClose)
            End Sub)
        Assert.Equal("複写元 : 基礎", said(2))
        Assert.Equal("新規データで、ひらいだしくんを起動します", said(3))
        Dim made2F = pfeData & "\Tower A\2F.PXA"
        ' Exactly one Pw11 line means Cancel started nothing and the new-data path opened 2F once.
        Assert.Equal("Pw11 stand-in: opened " & made2F & " (/m /l:0 /h:0 /n:Tower A2F)", out.Split({vbLf}, StringSplitOptions.None).Single(Function(l) l.StartsWith("Pw11")))
        Assert.Equal("", File.ReadAllText(Path.Combine(pfeData, "Tower A", "2F.PXA")))
    End Sub

    <Fact>
    Public Sub Job7_MissingDrawingProgramIsReported()
        Reset()
        ProjectIO.SaveSetting(New ProjectSetting With {.PfeExePath = Path.Combine(Root, "none.exe")})
        SaveWithFoundation()
        Dim said As New List(Of String)
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                Reply(DialogResult.OK, said)
                DoubleClickCell(Named(Of DataGridView)(d, "DgvFloor"), 1, 0)
                Click(d.BtnClose)
            End Sub)
        Assert.Equal({Path.Combine(Root, "none.exe"), "ひらいだしくんのアプリケーションが見つかりません。", "設定を確認して再実行してください。"}, said)
        ' The missing program is reported and nothing is started, so 2F still has no path.
        Assert.Equal("", ProjectIO.LoadProject()(0).FloorList(0).PathValue)
    End Sub

    <Fact>
    Public Sub Job8_MiscWorkStartsTheDrawingProgramWithHeightZeroAndKeepsTheTypedMemo()
        Reset()
        Dim pfeData = UseStandIns()
        SaveWithFoundation()
        Dim out As String = Nothing
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                Dim memo = Named(Of ExTextBox)(d, "TextMemo")
                memo.Text = "型枠は再利用"
                out = Printed(
                    Sub()
                        Reply(DialogResult.OK)
                        ' Misc work always starts with height 0, as /h:0 below shows.
                        DoubleClickCell(Named(Of DataGridView)(d, "DgvCrude"), 1, 0)
                    End Sub)
                Assert.Equal("雑工事.PXA", Named(Of DataGridView)(d, "DgvCrude")(1, 0).Value)
                Assert.Equal("型枠は再利用", memo.Text)
                Click(d.BtnClose)
            End Sub)
        Dim made = pfeData & "\Tower A\雑工事.PXA"
        Assert.Contains("opened " & made & " (/m /l:0 /h:0 /n:Tower A雑工事)", out)
        Dim saved = ProjectIO.LoadProject()(0)
        Assert.Equal(made, saved.CrudeList(0).PathValue)
        Assert.Equal("型枠は再利用", saved.Memo)
    End Sub

    <Fact>
    Public Sub Job9_3DViewerReadsATemporaryListOfJustThisProject()
        Reset()
        Dim pfeData = UseStandIns()
        SaveList("Tower B", "Tower A")
        Dim out As String = Nothing
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
            Sub(d)
                out = Printed(Sub() Click(d.Btn3D))
                Click(d.BtnClose)
            End Sub, 1)
        Assert.Contains("PWVIEW stand-in: Tower A: 1F 基礎" & vbLf, out)
        Assert.DoesNotContain("Tower B", out)
        ' The viewer's temporary project list is gone once it has run.
        Assert.False(File.Exists(Path.Combine(pfeData, "tmp3DPrj.xml")))
    End Sub

End Class
