Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Drives the new-project wizard the way a user does. Each test resets the data folder, and
''' FromMain opens it from the main window's new button with the steps queued for it. Inside the
''' wizard, the Ui helpers type into text boxes and grids and click through its pages. Closing the
''' main window saves the list, so the assertions after FromMain read back what ProjectIO stored,
''' or, after a cancel, what was left out.
''' </summary>
Public Class WizardTests

    Private Shared Function Text(w As FormWizard, name As String) As ExTextBox
        Return Named(Of ExTextBox)(w, name)
    End Function

    Private Shared Function Grid(w As FormWizard, name As String) As DataGridView
        Return Named(Of DataGridView)(w, name)
    End Function

    ''' <summary>
    ''' The floor name sits in column 0 as an Object, and IndexOf matches it by Equals. A missing
    ''' floor gives -1, which then fails inside Type.
    ''' </summary>
    Private Shared Function RowOf(dgv As DataGridView, floor As String) As Integer
        Return Column(dgv, 0).IndexOf(floor)
    End Function

    <Fact>
    Public Sub Job2_CreateRefusesBadNamesAndAddsTheProject()
        Reset()
        SaveList("Tower A")
        FromMain(Of FormWizard)(Function(m) m.BtnNew,
            Sub(w)
                Dim message = Named(Of Label)(w, "LabelMessage")
                Dim tabs = Named(Of TabControl)(w, "TabProject")
                ' The box starts empty, so setting it straight to "" would raise no TextChanged.
                ' Going through "T" makes the empty-name check run.
                Text(w, "TextData11").Text = "T"
                Text(w, "TextData11").Text = ""
                Assert.Equal("プロジェクト名が指定されていません。", message.Text)
                Assert.False(w.BtnNext.Enabled)
                ' While the name is refused, the wizard keeps the first tab, so asking for the
                ' second one leaves index 0.
                tabs.SelectedIndex = 1
                Assert.Equal(0, tabs.SelectedIndex)
                Text(w, "TextData11").Text = "Tower A"
                Assert.Equal("指定されたプロジェクト名は、既に登録されています。", message.Text)
                Assert.False(w.BtnNext.Enabled)
                ' Only the case differs: the two would share one project folder.
                Text(w, "TextData11").Text = "TOWER A"
                Assert.False(w.BtnNext.Enabled)
                Text(w, "TextData11").Text = "Tower B"
                Text(w, "TextData12").Text = "元請B"
                Assert.True(w.BtnNext.Enabled)
                Click(w.BtnNext)
                ' TextData22, 23 and 24 hold the penthouse, above-ground and basement counts. With
                ' 2, 3 and 2 the grid gets 2+3+2 rows plus 基礎, which is the eight floors checked
                ' below.
                Text(w, "TextData22").Text = "2"
                Text(w, "TextData23").Text = "3"
                Text(w, "TextData24").Text = "2"
                Click(w.BtnNext)
                ' The grid is entered on its first editable cell, PH2F's same-as-below box.
                Assert.Equal(New Point(1, 0), Grid(w, "DgvFloor").CurrentCellAddress)
                Dim floors = {"PH2F", "PH1F", "3F", "2F", "1F", "B1F", "B2F", "基礎"}
                Assert.Equal(floors, Column(Grid(w, "DgvFloor"), 0))
                Assert.Equal({"雑工事"}, Column(Grid(w, "DgvCrude"), 0))
                ' RowOf gives 4 for 1F here, the same index that the saved FloorList(4) is checked
                ' at.
                Type(Grid(w, "DgvFloor"), 2, RowOf(Grid(w, "DgvFloor"), "1F"), "C:\data\1F.PXA")
                Click(w.BtnNext)
                Assert.Equal(floors, Column(Grid(w, "DgvHeight"), 0))
                Type(Grid(w, "DgvHeight"), 2, RowOf(Grid(w, "DgvHeight"), "1F"), "3000")
                Click(w.BtnOK)
            End Sub)
        ' The new project is appended after the one that was saved before, so it is saved(1).
        Dim saved = ProjectIO.LoadProject()
        Assert.Equal({"Tower A", "Tower B"}, saved.Select(Function(p) p.ProjectName))
        Dim b = saved(1)
        Assert.Equal("元請B", b.MotoukeName)
        Assert.Equal({2, 3, 2}, {b.FloorPh, b.FloorUp, b.FloorDown})
        Assert.Equal({"PH2F", "PH1F", "3F", "2F", "1F", "B1F", "B2F", "基礎"}, b.FloorList.Select(Function(x) x.DataName))
        Assert.Equal("C:\data\1F.PXA", b.FloorList(4).PathValue)
        Assert.Equal(3000, b.FloorList(4).HeightValue)
        Assert.Equal("雑工事", b.CrudeList(0).DataName)
    End Sub

    <Fact>
    Public Sub Wizard_SameAsBelowCopiesUpwardsAndCountChangesKeepRows()
        Reset()
        FromMain(Of FormWizard)(Function(m) m.BtnNew,
            Sub(w)
                Text(w, "TextData11").Text = "Tower C"
                Click(w.BtnNext)
                Text(w, "TextData23").Text = "3"
                Click(w.BtnNext)
                Dim floor = Grid(w, "DgvFloor")
                ' With three floors above ground and no others, the rows are 3F, 2F, 1F and 基礎, so
                ' row 2 is 1F. 2F is ticked before 3F, so each copy takes the value of a floor
                ' that already has one.
                Type(floor, 2, 2, "C:\data\1F.PXA")
                ' 3F and 2F take the path of the floor below; the bottom floor has no box to tick.
                ClickCell(floor, 1, 1)
                ClickCell(floor, 1, 0)
                Assert.Equal("C:\data\1F.PXA", floor(2, 0).Value)
                Assert.True(floor(2, 0).ReadOnly AndAlso floor(3, 0).ReadOnly)
                Assert.True(floor(1, 2).ReadOnly)
                ' Editing 1F again must reach both ticked floors above it, not just the next one.
                Type(floor, 2, 2, "C:\data\new.PXA")
                Assert.Equal({"C:\data\new.PXA", "C:\data\new.PXA", "C:\data\new.PXA"}, Column(floor, 2).Take(3))
                Click(w.BtnNext)
                Dim height = Grid(w, "DgvHeight")
                ' The height grid starts with the ticks of the floor grid, and a height typed for
                ' 1F is copied up the same way.
                Assert.Equal({True, True, False}, Column(height, 1).Take(3))
                Type(height, 2, 2, "2800")
                Assert.Equal({2800, 2800, 2800}, Column(height, 2).Take(3).Select(Function(v) CInt(v)))
                ' Down to 2 floors above ground: 3F goes, 2F and 1F keep what they had.
                Click(w.BtnBack)
                Click(w.BtnBack)
                Text(w, "TextData23").Text = "2"
                Click(w.BtnNext)
                Assert.Equal({"2F", "1F", "基礎"}, Column(floor, 0))
                Assert.Equal({"C:\data\new.PXA", "C:\data\new.PXA", ""}, Column(floor, 2))
                Click(w.BtnNext)
                Click(w.BtnOK)
            End Sub)
        Dim c = ProjectIO.LoadProject()(0)
        ' 2F keeps its tick and 3F's row is gone. 基礎 was never given a height, so it saves 0.
        Assert.Equal({True, False, False}, c.FloorList.Select(Function(x) x.PathCheck))
        Assert.Equal({2800, 2800, 0}, c.FloorList.Select(Function(x) x.HeightValue))
    End Sub

    <Fact>
    Public Sub Wizard_BrowsePicksADataFileAndRemembersIt()
        Reset()
        Dim pxa = Path.Combine(DataDir, "B1F.PXA")
        File.WriteAllText(pxa, "")
        FromMain(Of FormWizard)(Function(m) m.BtnNew,
            Sub(w)
                Text(w, "TextData11").Text = "Tower D"
                Click(w.BtnNext)
                Click(w.BtnNext)
                Dim floor = Grid(w, "DgvFloor")
                ' Answer(Of Form) matches any modal form, so it takes the file dialog whatever
                ' type it has. It is queued before the click that opens the dialog.
                Answer(Of Form)(Sub(d) PickFile(d, pxa))
                ClickCell(floor, 3, 0)
                Assert.Equal(pxa, floor(2, 0).Value)
                Click(w.BtnCancel)
            End Sub)
        Assert.Equal(pxa, Registry.GetValue("HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\PxaFile", "Path", Nothing))
        ' Cancel saves no project, yet the picked path is still kept in the registry.
        Assert.Empty(ProjectIO.LoadProject())
    End Sub

End Class
