Imports System.IO
Imports System.Drawing.Printing

Public Class PrintTests

    ''' <summary>
    ''' Writes a quantity file as the drawing program does: a tab-separated header (element, zone,
    ''' formwork types, and ㎥ when given), then the rows.
    ''' </summary>
    Private Shared Sub Quantities(file As String, header As String, ParamArray rows As String())
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllLines(file, {header}.Concat(rows).Select(Function(r) r.Replace(" ", vbTab)))
    End Sub

    ''' <summary>
    ''' "Tower A" with 2F, 1F and 基礎, each with a .PXAB and a .PXAS without the ㎥ column.
    ''' </summary>
    Private Shared Function SaveTower() As ProjectCollection
        Dim list = TowerA()
        Dim p = list(0)
        For Each f In p.FloorList
            f.PathValue = Path.Combine(DataDir, "Tower A", f.DataName & ".PXA")
        Next
        WithM3(p, False)
        ' Names that no file holds any more, as many as the report has columns.
        p.ShuNameList.AddRange(Enumerable.Range(1, 10).Select(Function(i) "旧型枠" & i))
        p.KouNameList.AddRange(Enumerable.Range(1, 11).Select(Function(i) "旧工区" & i))
        ProjectIO.SaveProject(list)
        Return list
    End Function

    ''' <summary>
    ''' Adds the floors 3F to lastF, each on the data files of the top floor.
    ''' </summary>
    Private Shared Sub AddFloors(p As Project, last As Integer)
        For n = 3 To last
            p.AddFloor(n & "F")
            p.FloorList(p.FloorList.Count - 1).PathValue = p.FloorList(0).PathValue
        Next
    End Sub

    Private Shared Function Report(p As ProjectPrint) As List(Of OutputData)
        Return CType(GetType(ProjectPrint).GetField("MyOutputDataList", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(p), OutputDataCollection).ListDetail
    End Function

    ''' <summary>
    ''' Runs a print of the project into a preview, as the program's PrintDocument does, and
    ''' returns the number of pages.
    ''' </summary>
    Private Shared Function Pages(p As ProjectPrint, mode As ProjectPrint.PrintModeType, element As Boolean) As Integer
        Return Preview(p, mode, element).Length
    End Function

    Private Shared Function Preview(p As ProjectPrint, mode As ProjectPrint.PrintModeType, element As Boolean) As PreviewPageInfo()
        Dim doc As New PrintDocument
        AddHandler doc.BeginPrint, Sub()
                                       p.PrintMode = mode
                                       p.PrintElement = element
                                       p.BeginPrint()
                                   End Sub
        AddHandler doc.PrintPage, Sub(s, e) p.PrintPage(s, e)
        AddHandler doc.EndPrint, Sub() p.EndPrint()
        ' The preview dialog prints through a status dialog controller, as here.
        Dim pages As New PreviewPrintController
        doc.PrintController = New PrintControllerWithStatusDialog(pages)
        p.PrintPreview = True
        doc.Print()
        Return pages.GetPreviewPageInfo()
    End Function

    <Fact>
    Public Sub Job5_SettingsListPaperAndFontsRefuseAMissingProgramAndSave()
        Reset()
        Dim said As New List(Of String)
        Using f As New FormPorjectList
            f.Show()
            Answer(Of FormSetting)(
                Sub(s)
                    Assert.Equal(s.ComboPaperSize.Items.IndexOf("A4"), s.ComboPaperSize.SelectedIndex)
                    Assert.True(s.ComboPaperSize.SelectedIndex >= 0)
                    Assert.Equal(New Drawing.Text.InstalledFontCollection().Families.Length, s.ComboFontNameField.Items.Count)
                    Named(Of ExTextBox)(s, "TextPfeExePath").Text = Path.Combine(Root, "none.exe")
                    Reply(DialogResult.OK, said)
                    Click(s.BtnOK)
                    Assert.True(s.Visible)
                    Named(Of ExTextBox)(s, "TextPfeExePath").Text = Pw11
                    Named(Of ExTextBox)(s, "TextPfeDataDir").Text = Path.Combine(Root, "PfeData")
                    Named(Of ExTextBox)(s, "TextFontSizeTitle").Text = "12"
                    s.RadioPaperTate.Checked = True
                    s.ComboFontNameTitle.SelectedIndex = 0
                    Click(s.BtnOK)
                End Sub)
            f.BtnSetting.PerformClick()
            Answer(Of FormSetting)(
                Sub(s)
                    Assert.Equal(Pw11, Named(Of ExTextBox)(s, "TextPfeExePath").Text)
                    Assert.Equal("12", Named(Of ExTextBox)(s, "TextFontSizeTitle").Text)
                    Assert.True(s.RadioPaperTate.Checked)
                    Click(s.BtnCancel)
                End Sub)
            f.BtnSetting.PerformClick()
            Done()
        End Using
        Assert.Equal({Path.Combine(Root, "none.exe"), "ひらいだしくんのアプリケーションが見つかりません。", "設定を確認して再実行してください。"}, said)
        Dim saved = ProjectIO.LoadSetting()
        Assert.Equal({Pw11, Path.Combine(Root, "PfeData"), "A4"}, {saved.PfeExePath, saved.PfeDataDir, saved.PaperName})
        Assert.Equal(12, saved.FontSizeTitle)
        Assert.False(saved.LandScape)
        Assert.Equal(New Drawing.Text.InstalledFontCollection().Families(0).Name, saved.FontNameTitle)
    End Sub

    ''' <summary>
    ''' Rewrites the tower's quantity files, all with the ㎥ column or all without it.
    ''' </summary>
    Private Shared Sub WithM3(p As Project, m3 As Boolean)
        Dim tail = If(m3, " 立米", "")
        For Each f In p.FloorList
            Dim b = f.PathValue.Substring(0, f.PathValue.Length - 4)
            Quantities(b & ".PXAB", "部位 工区 普通 打放し" & tail, "柱 A 10.5 2.25" & If(m3, " 1", ""), "梁 B 4 1" & If(m3, " 0.5", ""), "柱 B 1 0" & If(m3, " 0.25", ""))
            Quantities(b & ".PXAS", "部位 工区 普通 打放し" & tail, "壁 A 2 1" & If(m3, " 0.5", ""), "柱 C 3 0" & If(m3, " 1.25", ""))
        Next
    End Sub

    <Fact>
    Public Sub Job10_OrderListsTheNamesInTheFilesAndSetKeepsTheNewOrder()
        Reset()
        SaveTower()
        Dim shown As New List(Of Object)
        Dim order As List(Of String) = Nothing
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
                Sub(d)
                    Answer(Of FormNameList)(
                        Sub(n)
                            shown.AddRange(Column(Named(Of DataGridView)(n, "DgvShuName"), 0))
                            shown.AddRange(Column(Named(Of DataGridView)(n, "DgvKouName"), 0))
                            shown.AddRange(Column(Named(Of DataGridView)(n, "DgvBuiName"), 0))
                            Dim shu = Named(Of DataGridView)(n, "DgvShuName")
                            shu.CurrentCell = shu(0, 1)
                            Click(n.BtnShuU)
                            Click(n.BtnSave)
                        End Sub)
                    Click(d.BtnOrder)
                    Answer(Of FormNameList)(
                        Sub(n)
                            Dim bui = Named(Of DataGridView)(n, "DgvBuiName")
                            bui.CurrentCell = bui(0, 0)
                            Click(n.BtnBuiD)
                            Click(n.BtnClose)
                        End Sub)
                    Click(d.BtnOrder)
                    Click(d.BtnClose)
                End Sub)
        Assert.Equal({"普通", "打放し", "A", "B", "C", "柱", "梁", "壁"}, shown)
        Dim p = ProjectIO.LoadProject()(0)
        Assert.Equal({"打放し", "普通"}, p.ShuNameList)
        Assert.Equal({"柱", "梁", "壁"}, p.BuiNameList)
        ' The report's columns follow the order: 打放し first.
        Dim pp As New ProjectPrint(p)
        pp.PrintMode = ProjectPrint.PrintModeType.KutaiWaku
        pp.BeginPrint()
        Assert.Equal({9.75F, 46.5F}, Report(pp).Last().M2Value.Take(2))
    End Sub

    <Fact>
    Public Sub Job11_PrintShowsThePreviewAndPrintsItToThePrinter()
        Reset()
        Dim list = SaveTower()
        Dim p = list(0)
        ' 59 floor subtotals and the total: two full pages of 30 rows, on landscape paper (the default).
        AddFloors(p, 58)
        ProjectIO.SaveProject(list)
        UseStandIns()
        Dim pdfDir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
        Dim before = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir).Length, 0)
        Dim previewPages = -1
        FromMain(Of FormDetail)(Function(m) m.BtnOpen,
                Sub(d)
                    Answer(Of Form)(Sub(f) DirectCast(f.AcceptButton, Button).PerformClick())
                    Answer(Of PrintPreviewDialog)(
                        Sub(v)
                            Dim control = All(Of PrintPreviewControl)(v)(0)
                            For i = 1 To 50
                                Pump()
                                Dim infos = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(control)
                                If infos IsNot Nothing Then previewPages = CType(infos, Array).Length : Exit For
                            Next
                            Dim bar = All(Of ToolBar)(v)(0)
                            GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                .Invoke(bar, {New ToolBarButtonClickEventArgs(bar.Buttons(0))})
                            v.Close()
                        End Sub)
                    Click(d.BtnPrint)
                    Click(d.BtnClose)
                End Sub)
        Assert.Equal(2, previewPages)
        For i = 1 To 100
            If Directory.Exists(pdfDir) AndAlso Directory.GetFiles(pdfDir).Length > before Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(before + 1, Directory.GetFiles(pdfDir).Length)
        Dim pdf = Directory.GetFiles(pdfDir).OrderBy(Function(x) File.GetLastWriteTime(x)).Last()
        Dim run = Function(tool As String, args As String) Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo(tool, args & " """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
        ' Two pages, none empty, each with rows; the grand total and the page number at the right.
        Dim pages = run("pdftotext", "-layout").Split(ChrW(12)).Where(Function(t) t.Trim() <> "").ToArray()
        Assert.Equal(2, pages.Length)
        Assert.All(pages, Sub(t) Assert.Contains("工事名", t))
        Assert.Matches("合計 +914\.500 +191\.750 +1,106\.250", pages(1))
        Assert.Contains("Page. 2", pages(1))
        ' Every page has the paper, orientation and drawing of the first, its words in the same places.
        ' pdfinfo gives a size and a rotation line for each page: page 2's must equal page 1's.
        Dim info = run("pdfinfo", "-f 1 -l 9").Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.StartsWith("Page ")).Select(Function(l) l.Substring(l.IndexOf(":"))).ToArray()
        Assert.Equal(info.Take(info.Length \ 2), info.Skip(info.Length \ 2))
        Dim words = Text.RegularExpressions.Regex.Split(run("pdftotext", "-bbox"), "<page ").Skip(1).Select(Function(t) Text.RegularExpressions.Regex.Match(t, "<word [^>]*>工事名").Value).ToArray()
        Assert.Equal(words(0), words(1))
    End Sub

    <Fact>
    Public Sub Report_SumsElementsFloorsAndTotalInFloorOrder()
        Reset()
        Dim p = SaveTower()(0)
        Dim pp As New ProjectPrint(p)
        Assert.Equal(1, Pages(pp, ProjectPrint.PrintModeType.KutaiWaku, True))
        Dim rows = Report(pp)
        Assert.Equal({"基礎", "基礎", "基礎", "1F", "1F", "1F", "2F", "2F", "2F", ""}, rows.Select(Function(r) r.FloorName))
        Assert.Equal({"柱", "梁", ""}, rows.Take(3).Select(Function(r) r.ElementName))
        Assert.Equal({11.5F, 2.25F}, rows(0).M2Value.Take(2))
        Assert.Equal({15.5F, 3.25F}, rows(2).M2Value.Take(2))
        Assert.Equal(18.75F, rows(2).M2Total)
        Assert.Equal(56.25F, rows.Last().M2Total)
        ' The old names are in no file, so they are dropped and take no column.
        Assert.Equal({"普通", "打放し"}, p.ShuNameList)
    End Sub

    <Fact>
    Public Sub Report_KeepsEachFloorTogetherWhenFloorsSortAlike()
        Reset()
        Dim p = SaveTower()(0)
        ' Names the floor order does not know all sort at the same place.
        p.FloorList(0).DataName = "塔屋"
        p.FloorList(1).DataName = "屋上"
        Dim pp As New ProjectPrint(p)
        Pages(pp, ProjectPrint.PrintModeType.KutaiWaku, True)
        Assert.Equal({"基礎", "基礎", "基礎", "塔屋", "塔屋", "塔屋", "屋上", "屋上", "屋上", ""}, Report(pp).Select(Function(r) r.FloorName))
    End Sub

    <Fact>
    Public Sub Report_SumsTheM3ColumnWhenTheFilesHaveIt()
        Reset()
        Dim p = SaveTower()(0)
        WithM3(p, True)
        Dim pp As New ProjectPrint(p)
        Pages(pp, ProjectPrint.PrintModeType.SekisanWaku, True)
        Dim rows = Report(pp)
        Assert.Equal({1.25F, 0.5F, 1.75F}, rows.Take(3).Select(Function(r) r.M3Value))
        Assert.Equal(5.25F, rows.Last().M3Value)
        Assert.Equal(18.0F, rows.Last().M2Total)
    End Sub

    <Fact>
    Public Sub Report_ZoneModeAddsOneTablePerZoneOnItsOwnPage()
        Reset()
        Dim p = SaveTower()(0)
        Dim pp As New ProjectPrint(p)
        ' The main table, then the tables of zones A and B.
        Assert.Equal(3, Pages(pp, ProjectPrint.PrintModeType.KutaiKoku, True))
        Assert.Equal({12.75F, 1.0F, 0F}, Report(pp)(0).M2Value.Take(3))
    End Sub

    <Fact>
    Public Sub Report_BreaksPagesAt30RowsAndSkipsElementsWhenAsked()
        Reset()
        Dim list = SaveTower()
        Dim p = list(0)
        AddFloors(p, 28)
        ' 29 floors of 柱, 梁 and a subtotal, and the total: 88 rows.
        Assert.Equal(3, Pages(New ProjectPrint(p), ProjectPrint.PrintModeType.KutaiWaku, True))
        ' Subtotals and the total alone fill one page exactly, as do those of zones A and B.
        Assert.Equal(1, Pages(New ProjectPrint(p), ProjectPrint.PrintModeType.KutaiWaku, False))
        Assert.Equal(3, Pages(New ProjectPrint(p), ProjectPrint.PrintModeType.KutaiKoku, False))
    End Sub

    <Fact>
    Public Sub Report_CentresTheHeadingsOnTheirColumns()
        Reset()
        Dim page = DirectCast(Preview(New ProjectPrint(SaveTower()(0)), ProjectPrint.PrintModeType.KutaiWaku, True)(0).Image, Bitmap)
        ' Default margins 100, 13 columns, 35 rows: the heading row spans y 211-238 (text at 213-235, between its rules) and the total
        ' column (12) is centred at x 703.
        Dim inked = Function(x0 As Integer, x1 As Integer) Enumerable.Range(x0, x1 - x0).Any(
            Function(x) Enumerable.Range(213, 23).Any(Function(y) page.GetPixel(x, y).GetBrightness() < 0.5))
        Assert.True(inked(683, 723))
        Assert.False(inked(466, 506))
    End Sub

End Class
