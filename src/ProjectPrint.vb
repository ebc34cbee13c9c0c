' Reads tab-delimited area files that sit beside each floor and crude entry of a Project and
' prints them as paged summary tables through a PrintDocument. BeginPrint must run before the
' first PrintPage. It prunes the project's name lists with AddNameList and copies the Waku or Koku
' column layout into the shared Prn fields. It then loads every .PXAB or .PXAS file into
' MyOutputDataList (and, in Koku modes, into one MyOutputKokuList collection per KouNameList
' entry) and sorts them with CompareDetail. PrintPage runs once per page and resumes from row
' cursors kept in fields, printing the main table and then each non-empty per-index table from a
' fresh page. Every drawing helper places text and rules on a cell grid sized from the page
' settings, skips pages outside PrintPageF..PrintPageT unless previewing, and EndPrint releases
' the fonts and string formats.
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
''' <summary>
''' An instance can run several print jobs in turn, because BeginPrint clears every cursor and
''' collection. The Prn layout it sets is Shared, so two instances printing at once in different
''' modes would overwrite each other's columns.
''' </summary>
Public Class ProjectPrint
  ''' <summary>
  ''' AddNameList removes unused names from this project's ShuNameList, KouNameList and BuiNameList
  ''' in place, so printing changes the project object passed to the constructor.
  ''' </summary>
  Public PrintProject As Project

  ''' <summary>
  ''' Chooses the value format and the file extension (.PXAB for the Kutai modes, .PXAS for the
  ''' Sekisan modes). It also chooses the column layout (Waku or Koku). Left at 0 it matches no
  ''' case, and PrintPage then returns without drawing.
  ''' </summary>
  Public PrintMode As PrintModeType
  Enum PrintModeType
    KutaiWaku = 1
    KutaiKoku = 2
    SekisanWaku = 3
    SekisanKoku = 4
  End Enum
  ''' <summary>
  ''' When True, the page-range checks in every drawing helper are bypassed, so every page is drawn.
  ''' </summary>
  Public PrintPreview As Boolean
  ''' <summary>
  ''' PrintPageF and PrintPageT form an inclusive range compared with MyPageCounter, which starts at
  ''' 1. Pages outside it are still laid out and their rows consumed, only not drawn, so with 2 and
  ''' 3 page 2 holds the same rows it would in a full print.
  ''' </summary>
  Public PrintPageF As Integer
  Public PrintPageT As Integer
  ''' <summary>
  ''' When False, rows with an ElementName are skipped without using a row slot, leaving only floor
  ''' subtotals and the grand total.
  ''' </summary>
  Public PrintElement As Boolean
  ''' <summary>
  ''' AddNameListFromCsv only ever sets this to True, when a file has the ㎥ column. BeginPrint reads
  ''' it to size the grid. PrintPage sets it to False once the main table is finished, so later
  ''' tables and their headers leave the ㎥ column out.
  ''' </summary>
  Public PrintM3 As Boolean = False
  ''' <summary>
  ''' Created in BeginPrint only when Nothing and disposed and cleared in EndPrint, so the font
  ''' setting is read again only after EndPrint.
  ''' </summary>
  Private TitleFont As Font
  Private FieldFont As Font
  ''' <summary>
  ''' All three formats align text to the bottom of its cell (LineAlignment Far), so it sits just
  ''' above the rule DrawFieldLine draws on the row's lower edge.
  ''' </summary>
  Private StringFormatNear As StringFormat
  Private StringFormatCenter As StringFormat
  Private StringFormatFar As StringFormat

  ''' <summary>
  ''' Set by DrawPrintableArea at the start of every page and used by every helper: cell (col, row)
  ''' starts at col * GridSizeW + MarginL, row * GridSizeH + MarginT.
  ''' </summary>
  Private MarginL As Single
  Private MarginT As Single
  Private MarginR As Single
  Private MarginB As Single
  Private GridSizeW As Single
  Private GridSizeH As Single

  ''' <summary>
  ''' Number of the page being drawn; PrintPage increments it before drawing, so the first page is
  ''' 1.
  ''' </summary>
  Public MyPageCounter As Integer
  ''' <summary>
  ''' Index of the next row of MyOutputDataList to print; it survives between PrintPage calls so
  ''' each page continues where the last one stopped.
  ''' </summary>
  Private MyOutputDataLine As Integer
  Private MyOutputDataList As OutputDataCollection
  ''' <summary>
  ''' One cursor and one collection per KouNameList index; their length is Prn.Koku.ColCountDetail
  ''' (11) in every mode.
  ''' </summary>
  Private MyOutputKokuLine(Prn.Koku.ColCountDetail - 1) As Integer
  Private MyOutputKokuList(Prn.Koku.ColCountDetail - 1) As OutputDataCollection
  ''' <summary>
  ''' Three-section numeric format picked in BeginPrint. The third section "#" applies to zero and
  ''' renders nothing, so zero cells stay blank, while 1234.5 prints as "1,234.500" in the Kutai
  ''' modes.
  ''' </summary>
  Private ValueFormat As String

  ''' <summary>
  ''' Floor name of the last row drawn, kept across pages and tables so PrintDetail writes a floor
  ''' name only when it differs from the row above or the row is first on its page.
  ''' </summary>
  Private SaveFloorName As String = String.Empty

  ''' <summary>
  ''' The collections are created once here; BeginPrint only clears them, so one instance can print
  ''' repeatedly.
  ''' </summary>
  Public Sub New(ByVal myProject As Project)
    Me.PrintProject = myProject
    Me.MyOutputDataList = New OutputDataCollection()
    For index As Integer = 0 To Prn.Koku.ColCountDetail - 1
      Me.MyOutputKokuList(index) = New OutputDataCollection()
    Next
  End Sub

  ''' <summary>
  ''' Prepares one print run. Set PrintMode, PrintElement, PrintPreview and the page range first.
  ''' </summary>
  Public Sub BeginPrint()
    ' Runs first because it sets PrintM3 and reorders the name lists, and the loaders below use
    ' list positions as column indexes.
    Me.AddNameList()
    ' Waku copies 10 value columns, 14 grid columns, page column 13, total 12 and ㎥ 13; Koku
    ' copies 11, 15, 14, 13 and 14.
    Select Case PrintMode
      Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
        Prn.ColCountDetail = Prn.Waku.ColCountDetail
        Prn.ColCountGrid = Prn.Waku.ColCountGrid
        Prn.ColIndexPage = Prn.Waku.ColIndexPage
        Prn.ColIndexTotal = Prn.Waku.ColIndexTotal
        Prn.ColIndexM3 = Prn.Waku.ColIndexM3
      Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
        Prn.ColCountDetail = Prn.Koku.ColCountDetail
        Prn.ColCountGrid = Prn.Koku.ColCountGrid
        Prn.ColIndexPage = Prn.Koku.ColIndexPage
        Prn.ColIndexTotal = Prn.Koku.ColIndexTotal
        Prn.ColIndexM3 = Prn.Koku.ColIndexM3
    End Select
    ' Without ㎥ the grid loses its last column, and the page and ㎥ indexes move left onto the
    ' total column. Waku becomes 13 grid columns with page, total and ㎥ all at 12, so rules drawn
    ' to ColIndexM3 end at the total column.
    If PrintM3 = False Then
      Prn.ColCountGrid -= 1
      Prn.ColIndexPage -= 1
      Prn.ColIndexM3 -= 1
    End If
    ' Kutai modes print three decimals, Sekisan modes two.
    Select Case PrintMode
      Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
        Me.ValueFormat = "#,0.000;#,0.000;#"
      Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
        Me.ValueFormat = "#,0.00;#,0.00;#"
    End Select
    Dim mySetting As ProjectSetting = ProjectIO.LoadSetting()
    If IsNothing(Me.TitleFont) Then
      Me.TitleFont = New Font(mySetting.FontNameTitle, mySetting.FontSizeTitle)
    End If
    If IsNothing(Me.FieldFont) Then
      Me.FieldFont = New Font(mySetting.FontNameField, mySetting.FontSizeField)
    End If
    If IsNothing(Me.StringFormatNear) Then
      Me.StringFormatNear = New StringFormat()
      Me.StringFormatNear.Alignment = StringAlignment.Near
      Me.StringFormatNear.LineAlignment = StringAlignment.Far
    End If
    If IsNothing(Me.StringFormatCenter) Then
      Me.StringFormatCenter = New StringFormat()
      Me.StringFormatCenter.Alignment = StringAlignment.Center
      Me.StringFormatCenter.LineAlignment = StringAlignment.Far
    End If
    If IsNothing(Me.StringFormatFar) Then
      Me.StringFormatFar = New StringFormat()
      Me.StringFormatFar.Alignment = StringAlignment.Far
      Me.StringFormatFar.LineAlignment = StringAlignment.Far
    End If
    ' Resetting every cursor and clearing every collection lets a preview followed by a real print
    ' each start at page 1 and row 0.
    Me.MyPageCounter = 0

    Me.MyOutputDataLine = 0
    Me.MyOutputDataList.ListDetail.Clear()

    ' All 11 per-index collections are reset even in Waku modes, where they stay empty and
    ' PrintPage skips them.
    For indexX As Integer = 0 To Prn.Koku.ColCountDetail - 1
      Me.MyOutputKokuLine(indexX) = 0
      Me.MyOutputKokuList(indexX).ListDetail.Clear()
    Next

    Dim filePath As String
    Dim crudePath As String
    Dim crudeFile As String
    ' The data file is the entry's path with its extension replaced, so "dir\1F.dat" becomes
    ' "dir\1F.PXAB" in Kutai modes. Entries with no path or no such file add nothing.
    For index As Integer = 0 To Me.PrintProject.FloorList.Count - 1
      filePath = Me.PrintProject.FloorList(index).PathValue
      If String.IsNullOrEmpty(filePath) Then
        Continue For
      End If
      filePath = Path.GetDirectoryName(filePath) + "\" + Path.GetFileNameWithoutExtension(filePath)
      Select Case Me.PrintMode
        Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
          filePath += ".PXAB"
        Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
          filePath += ".PXAS"
      End Select
      If File.Exists(filePath) = False Then
        Continue For
      End If
      Select Case Me.PrintMode
        Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
          ' DataName becomes the FloorName of every row this file adds, and CompareDetail orders
          ' rows by it.
          Me.AddCollectionFromCsvWaku(Me.PrintProject.FloorList(index).DataName, filePath)
        Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
          Me.AddCollectionFromCsvKoku(Me.PrintProject.FloorList(index).DataName, filePath)
        Case Else
      End Select
    Next
    ' Crude entries load the same way, and their DataName also acts as the floor name. They
    ' therefore sort among the floors: a DataName of "雑工事" gets rank 500, after the floors and
    ' before unknown names.
    For index As Integer = 0 To Me.PrintProject.CrudeList.Count - 1
      crudePath = Me.PrintProject.CrudeList(index).PathValue
      If String.IsNullOrEmpty(crudePath) Then
        Continue For
      End If
      crudeFile = Path.GetDirectoryName(crudePath) + "\" + Path.GetFileNameWithoutExtension(crudePath)
      Select Case Me.PrintMode
        Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.KutaiKoku
          crudeFile += ".PXAB"
        Case ProjectPrint.PrintModeType.SekisanWaku, ProjectPrint.PrintModeType.SekisanKoku
          crudeFile += ".PXAS"
      End Select
      If File.Exists(crudeFile) = False Then
        Continue For
      End If
      Select Case Me.PrintMode
        Case ProjectPrint.PrintModeType.KutaiWaku, ProjectPrint.PrintModeType.SekisanWaku
          Me.AddCollectionFromCsvWaku(Me.PrintProject.CrudeList(index).DataName, crudeFile)
        Case ProjectPrint.PrintModeType.KutaiKoku, ProjectPrint.PrintModeType.SekisanKoku
          Me.AddCollectionFromCsvKoku(Me.PrintProject.CrudeList(index).DataName, crudeFile)
        Case Else
      End Select
    Next
    ' After sorting, floors run in CompareDetail's order, each floor's elements follow BuiNameList
    ' order with the floor subtotal after them, and the grand total comes last.
    Me.MyOutputDataList.ListDetail.Sort(AddressOf Me.CompareDetail)
    For index As Integer = 0 To Prn.Koku.ColCountDetail - 1
      Me.MyOutputKokuList(index).ListDetail.Sort(AddressOf Me.CompareDetail)
    Next
  End Sub

  ''' <summary>
  ''' Each field is nulled after disposal, so a second call does nothing, and the next BeginPrint
  ''' builds fresh fonts from the saved setting.
  ''' </summary>
  Public Sub EndPrint()
    If IsNothing(Me.TitleFont) = False Then
      Me.TitleFont.Dispose()
      Me.TitleFont = Nothing
    End If
    If IsNothing(Me.FieldFont) = False Then
      Me.FieldFont.Dispose()
      Me.FieldFont = Nothing
    End If
    If IsNothing(Me.StringFormatNear) = False Then
      Me.StringFormatNear.Dispose()
      Me.StringFormatNear = Nothing
    End If
    If IsNothing(Me.StringFormatCenter) = False Then
      Me.StringFormatCenter.Dispose()
      Me.StringFormatCenter = Nothing
    End If
    If IsNothing(Me.StringFormatFar) = False Then
      Me.StringFormatFar.Dispose()
      Me.StringFormatFar = Nothing
    End If
  End Sub

  Public Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
    ' The flag is passed to DrawPrintableArea as its preview argument. It is True only when the
    ' controller's exact type is PrintControllerWithStatusDialog; any other controller gets the
    ' Point scaling and the margin shift.
    Dim StatusDialogFlag As Boolean = DirectCast(sender, Printing.PrintDocument).PrintController.GetType().Equals(GetType(Windows.Forms.PrintControllerWithStatusDialog)) '意味なくね?
    ' In Koku modes the header list is chosen once per page: KouNameList while main-table rows
    ' remain, ShuNameList afterwards. The per-index loop never starts a table on a page that
    ' already holds rows, so one page does not mix the two.
    Dim shuName As List(Of String)
    Select Case Me.PrintMode
      Case ProjectPrint.PrintModeType.KutaiWaku
        shuName = Me.PrintProject.ShuNameList
      Case ProjectPrint.PrintModeType.KutaiKoku
        If Me.MyOutputDataLine < Me.MyOutputDataList.ListDetail.Count Then
          shuName = Me.PrintProject.KouNameList
        Else
          shuName = Me.PrintProject.ShuNameList
        End If
      Case ProjectPrint.PrintModeType.SekisanWaku
        shuName = Me.PrintProject.ShuNameList
      Case ProjectPrint.PrintModeType.SekisanKoku
        If Me.MyOutputDataLine < Me.MyOutputDataList.ListDetail.Count Then
          shuName = Me.PrintProject.KouNameList
        Else
          shuName = Me.PrintProject.ShuNameList
        End If
      ' An unset mode returns before the counter moves, and HasMorePages stays False, so the job
      ' ends with one blank page.
      Case Else
        Return
    End Select
    Me.MyPageCounter += 1

    ' Must run first on each page, because it sets the page unit, margins and grid size the later
    ' drawing uses.
    DrawPrintableArea(e.Graphics, e.PageSettings, StatusDialogFlag)
    PrintTitle(e.Graphics)
    PrintHeader(e.Graphics, shuName)
    ' Becomes True once something is drawn on this page. The project name goes above the first row
    ' only, and the per-index loop uses the flag to start each table on a fresh page.
    Dim isFirstPrint As Boolean = False
    Dim count As Integer = 0
    Do While Me.MyOutputDataLine < Me.MyOutputDataList.ListDetail.Count
      ' With PrintElement False, element rows are consumed without using a row slot, so a page
      ' still holds up to 30 printed rows.
      If Me.PrintElement = False AndAlso String.IsNullOrEmpty(Me.MyOutputDataList.ListDetail(Me.MyOutputDataLine).ElementName) = False Then
        Me.MyOutputDataLine += 1
      Else
        If isFirstPrint = False Then
          PrintProjName(e.Graphics, Me.PrintProject.ProjectName)
          isFirstPrint = True
        End If
        PrintDetail(e.Graphics, shuName, Me.MyOutputDataList.ListDetail(Me.MyOutputDataLine), count)
        Me.MyOutputDataLine += 1
        count += 1
        ' 30 rows per page. MyOutputDataLine keeps its position, so the next PrintPage call
        ' resumes at the next row, if any row is left.
        If count >= Prn.RowCountDetail Then
          e.HasMorePages = Me.HasRowsLeft()
          Return
        End If
      End If
    Loop

    ' Everything after the main table is drawn without the ㎥ column. PrintM3 stays False after the
    ' job until AddNameListFromCsv finds a ㎥ column again.
    PrintM3 = False
    ' Tables with no rows are skipped.
    For indexX As Integer = 0 To Prn.Koku.ColCountDetail - 1
      If Me.MyOutputKokuList(indexX).ListDetail.Count = 0 Then
        Continue For
      End If
      ' If this page already holds rows, the page ends here. The next PrintPage call finds the
      ' earlier cursors at their ends and starts this table at the top, so a main table ending on
      ' row 12 of page 3 puts the first per-index table on page 4.
      If isFirstPrint Then
        e.HasMorePages = True
        Return
      End If
      Do While Me.MyOutputKokuLine(indexX) < Me.MyOutputKokuList(indexX).ListDetail.Count
        If Me.PrintElement = False AndAlso String.IsNullOrEmpty(Me.MyOutputKokuList(indexX).ListDetail(Me.MyOutputKokuLine(indexX)).ElementName) = False Then
          Me.MyOutputKokuLine(indexX) += 1
        Else
          If isFirstPrint = False Then
            ' Each per-index table is headed by the project name followed by its KouNameList
            ' entry.
            PrintProjName(e.Graphics, Me.PrintProject.ProjectName + "    " + Me.PrintProject.KouNameList(indexX))
            isFirstPrint = True
          End If
          PrintDetail(e.Graphics, shuName, Me.MyOutputKokuList(indexX).ListDetail(Me.MyOutputKokuLine(indexX)), count)
          Me.MyOutputKokuLine(indexX) += 1
          count += 1
          If count >= Prn.RowCountDetail Then
            e.HasMorePages = Me.HasRowsLeft()
            Return
          End If
        End If
      Loop
    Next
  End Sub

  ''' <summary>
  ''' True while a row of the main table or of a per-zone table is still to print. Each table ends
  ''' with its total, which always prints, so a row left is a row for the next page.
  ''' </summary>
  Private Function HasRowsLeft() As Boolean
    If Me.MyOutputDataLine < Me.MyOutputDataList.ListDetail.Count Then
      Return True
    End If
    For index As Integer = 0 To Prn.Koku.ColCountDetail - 1
      If Me.MyOutputKokuLine(index) < Me.MyOutputKokuList(index).ListDetail.Count Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' The title depends on the mode and on whether element rows are printed. It is drawn
  ''' left-aligned from the top-left cell across the full grid width.
  ''' </summary>
  Private Sub PrintTitle(ByVal g As Graphics)
    Dim titleText As String = String.Empty
    Select Case Me.PrintMode
      Case ProjectPrint.PrintModeType.KutaiWaku
        If Me.PrintElement Then
          titleText = "型枠躯体平米数集計表（枠種別/部位別）"
        Else
          titleText = "型枠躯体平米数集計表（枠種別）"
        End If
      Case ProjectPrint.PrintModeType.KutaiKoku
        If Me.PrintElement Then
          titleText = "型枠躯体平米数集計表（工区別/部位別）"
        Else
          titleText = "型枠躯体平米数集計表（工区別）"
        End If
      Case ProjectPrint.PrintModeType.SekisanWaku
        If Me.PrintElement Then
          titleText = "型枠積算平米数集計表（枠種別/部位別）"
        Else
          titleText = "型枠積算平米数集計表（枠種別）"
        End If
      Case ProjectPrint.PrintModeType.SekisanKoku
        If Me.PrintElement Then
          titleText = "型枠積算平米数集計表（工区別/部位別）"
        Else
          titleText = "型枠積算平米数集計表（工区別）"
        End If
    End Select
    Me.DrawTitleText(g, Prn.ColIndexTitle, Prn.RowIndexTitle, titleText)
  End Sub

  ''' <summary>
  ''' The label goes in column 0 and the value from column 1 on, with a rule under the row spanning
  ''' columns 0 to 5 (DrawFieldLine includes both end columns).
  ''' </summary>
  Private Sub PrintProjName(ByVal g As Graphics, ByVal value As String)
    Me.DrawFieldText(g, Prn.ColIndexProject, Prn.RowIndexProject, Me.StringFormatNear, "工事名")
    Me.DrawFieldText(g, Prn.ColIndexProject + 1, Prn.RowIndexProject, Me.StringFormatNear, value)
    Me.DrawFieldLine(g, Prn.ColIndexProject, Prn.ColIndexProject + 5, Prn.RowIndexProject, System.Drawing.Pens.Black)
  End Sub

  Private Sub PrintHeader(ByVal g As Graphics, ByVal headerList As List(Of String))
    ' Drawn in the page column one row above the page number. The format marks month and day with
    ' "_"; "_0" then becomes a space and the other "_" vanish, so month 03 prints as " 3" while 11
    ' stays "11".
    Me.DrawFieldText(g, Prn.ColIndexPage, Prn.RowIndexPage - 1, Me.StringFormatFar, Now.ToString("yyyy年_MM月_dd日").Replace("_0", " ").Replace("_", ""))
    ' Centred on the column left of the page column, on the same row as the page number.
    Me.DrawFieldText(g, Prn.ColIndexPage - 1, Prn.RowIndexPage, Me.StringFormatCenter, "単位 ㎡")
    Me.DrawFieldText(g, Prn.ColIndexPage, Prn.RowIndexPage, Me.StringFormatFar, String.Format("Page. {0}", Me.MyPageCounter))
    Me.DrawFieldLine(g, Prn.ColIndexFloor, Prn.ColIndexM3, Prn.RowIndexPage, System.Drawing.Pens.Black)
    Me.DrawFieldText(g, Prn.ColIndexFloor, Prn.RowIndexHeader, Me.StringFormatCenter, "階層")
    If Me.PrintElement Then
      Me.DrawFieldText(g, Prn.ColIndexElement, Prn.RowIndexHeader, Me.StringFormatCenter, "部位")
    End If
    ' The header at position index shows the name at list index index, the same index the loaders
    ' used for M2Value, so headers and values line up. A list shorter than the value columns stops
    ' early, and an empty name leaves its column blank.
    For index As Integer = 0 To Prn.ColCountDetail - 1
      If index > headerList.Count - 1 Then
        Exit For
      End If
      If String.IsNullOrEmpty(headerList(index)) Then
        Continue For
      End If
      Me.DrawFieldText(g, Prn.ColIndexDetail + index, Prn.RowIndexHeader, Me.StringFormatCenter, headerList(index))
    Next
    Me.DrawFieldText(g, Prn.ColIndexTotal, Prn.RowIndexHeader, Me.StringFormatCenter, "合計")
    If PrintM3 Then
      Me.DrawFieldText(g, Prn.ColIndexM3, Prn.RowIndexHeader, Me.StringFormatCenter, "㎥")
    End If
    Me.DrawFieldLine(g, Prn.ColIndexFloor, Prn.ColIndexM3, Prn.RowIndexHeader, System.Drawing.Pens.Black)
  End Sub

  ''' <summary>
  ''' rowIndex counts from 0 within the page's detail area, so the row lands at grid row
  ''' Prn.RowIndexDetail + rowIndex (5 to 34).
  ''' </summary>
  Private Sub PrintDetail(ByVal g As Graphics, ByVal headerList As List(Of String), ByVal output As OutputData, ByVal rowIndex As Integer)
    ' A row with neither floor nor element is the grand total and is labelled "合計". Other rows
    ' show their floor name only when they start the page or the name differs from SaveFloorName.
    If String.IsNullOrEmpty(output.FloorName) AndAlso String.IsNullOrEmpty(output.ElementName) Then
      Me.DrawFieldText(g, Prn.ColIndexFloor, Prn.RowIndexDetail + rowIndex, Me.StringFormatNear, "合計")
    Else
      If rowIndex = 0 OrElse output.FloorName <> SaveFloorName Then
        Me.DrawFieldText(g, Prn.ColIndexFloor, Prn.RowIndexDetail + rowIndex, Me.StringFormatNear, output.FloorName)
      End If
    End If
    Me.SaveFloorName = output.FloorName

    ' With PrintElement on, element rows show their name and floor rows without an element show
    ' "小計" in the element column.
    If Me.PrintElement AndAlso String.IsNullOrEmpty(output.ElementName) = False Then
      Me.DrawFieldText(g, Prn.ColIndexElement, Prn.RowIndexDetail + rowIndex, Me.StringFormatNear, output.ElementName)
    Else
      If Me.PrintElement AndAlso String.IsNullOrEmpty(output.FloorName) = False Then
        Me.DrawFieldText(g, Prn.ColIndexElement, Prn.RowIndexDetail + rowIndex, Me.StringFormatNear, "小計")
      End If
    End If

    ' Values come from M2Value at the header's list index, formatted with ValueFormat and
    ' right-aligned in their cell.
    For index As Integer = 0 To Prn.ColCountDetail - 1
      If index > headerList.Count - 1 Then
        Exit For
      End If
      If String.IsNullOrEmpty(headerList(index)) Then
        Continue For
      End If
      Me.DrawFieldText(g, Prn.ColIndexDetail + index, Prn.RowIndexDetail + rowIndex, Me.StringFormatFar, String.Format("{0:" + Me.ValueFormat + "}", output.M2Value(index)))
    Next
    Me.DrawFieldText(g, Prn.ColIndexTotal, Prn.RowIndexDetail + rowIndex, Me.StringFormatFar, String.Format("{0:" + Me.ValueFormat + "}", output.M2Total))
    If Me.PrintM3 Then
      Me.DrawFieldText(g, Prn.ColIndexM3, Prn.RowIndexDetail + rowIndex, Me.StringFormatFar, String.Format("{0:" + Me.ValueFormat + "}", output.M3Value))
    End If
    ' Subtotal and total rows get a black rule from the floor column, while element rows get a
    ' gray rule from the element column, so each floor's block is closed by a full black line.
    If String.IsNullOrEmpty(output.ElementName) Then
      Me.DrawFieldLine(g, Prn.ColIndexFloor, Prn.ColIndexM3, Prn.RowIndexDetail + rowIndex, System.Drawing.Pens.Black)
    Else
      Me.DrawFieldLine(g, Prn.ColIndexElement, Prn.ColIndexM3, Prn.RowIndexDetail + rowIndex, System.Drawing.Pens.Gray)
    End If
  End Sub

  ''' <summary>
  ''' Outside the printed range this returns before touching units or grid sizes, which leaves
  ''' nothing undrawn that should be, since every other helper returns too.
  ''' </summary>
  Private Sub DrawPrintableArea(ByVal g As Graphics, ByVal settings As System.Drawing.Printing.PageSettings, ByVal preview As Boolean)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    ' Display units on a printer are hundredths of an inch, the unit of PageSettings margins and
    ' paper size, so the sizes below need no conversion.
    g.PageUnit = GraphicsUnit.Display
    ' Mono's printer graphics place aligned text wrongly in Display units: on paper, points scaled by 0.72 are the same.
    ' Mono hands every page the same Graphics, so the scale is set anew rather than added to the last page's.
    If Not preview Then g.PageUnit = GraphicsUnit.Point : g.ResetTransform() : g.ScaleTransform(0.72F, 0.72F)
    Me.MarginL = settings.Margins.Left
    Me.MarginT = settings.Margins.Top
    Me.MarginR = settings.Margins.Right
    Me.MarginB = settings.Margins.Bottom
    ' The code treats PaperSize as portrait, so in landscape its height is the horizontal extent.
    ' A4 (827 by 1169) in landscape with margins of 100 gives GridSizeW = (1169 - 200) / 14 ≈ 69.2
    ' and GridSizeH = (827 - 200) / 35 ≈ 17.9.
    If settings.Landscape Then
      Me.GridSizeW = (settings.PaperSize.Height - Me.MarginL - Me.MarginR) / Prn.ColCountGrid
      Me.GridSizeH = (settings.PaperSize.Width - Me.MarginT - Me.MarginB) / Prn.RowCountGrid
    Else
      Me.GridSizeW = (settings.PaperSize.Width - Me.MarginL - Me.MarginR) / Prn.ColCountGrid
      Me.GridSizeH = (settings.PaperSize.Height - Me.MarginT - Me.MarginB) / Prn.RowCountGrid
    End If


    ' In the preview path the printable area is outlined in light pink, with top/left and
    ' height/width swapped in landscape as PrintableArea is also treated as portrait.
    If preview Then
      If settings.Landscape Then
        g.DrawRectangle(System.Drawing.Pens.LightPink, settings.PrintableArea.Top, settings.PrintableArea.Left, settings.PrintableArea.Height, settings.PrintableArea.Width)
      Else
        g.DrawRectangle(System.Drawing.Pens.LightPink, settings.PrintableArea.Left, settings.PrintableArea.Top, settings.PrintableArea.Width, settings.PrintableArea.Height)
      End If
    Else
      ' On paper the Graphics origin is the printable area's corner rather than the sheet's. The
      ' hard margin is therefore subtracted to keep the grid at the margin: a 100 margin with a 25
      ' hard margin becomes 75.
      If settings.Landscape Then
        Me.MarginL -= settings.PrintableArea.Top
        Me.MarginT -= settings.PrintableArea.Left
      Else
        Me.MarginL -= settings.PrintableArea.Left
        Me.MarginT -= settings.PrintableArea.Top
      End If
    End If
  End Sub

  ''' <summary>
  ''' Draws a light gray cell grid of ColCountGrid + 1 vertical and RowCountGrid + 1 horizontal
  ''' lines, the outer ones on the margins.
  ''' </summary>
  Private Sub DrawGridLine(ByVal g As Graphics)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    For index As Integer = 0 To Prn.ColCountGrid
      Dim x As Single = Me.MarginL + Me.GridSizeW * index
      Dim y1 As Single = Me.MarginT
      Dim y2 As Single = Me.MarginT + Me.GridSizeH * Prn.RowCountGrid
      g.DrawLine(System.Drawing.Pens.LightGray, x, y1, x, y2)
    Next
    For index As Integer = 0 To Prn.RowCountGrid
      Dim x1 As Single = Me.MarginL
      Dim y As Single = Me.MarginT + Me.GridSizeH * index
      Dim x2 As Single = Me.MarginL + Me.GridSizeW * Prn.ColCountGrid
      g.DrawLine(System.Drawing.Pens.LightGray, x1, y, x2, y)
    Next
  End Sub

  ''' <summary>
  ''' The rectangle starts at the given cell and spans the whole grid width and one row, so a long
  ''' title runs on to the right across columns.
  ''' </summary>
  Private Sub DrawTitleText(ByVal g As Graphics, ByVal colIndex As Integer, ByVal rowIndex As Integer, ByVal value As String)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    Dim rect As System.Drawing.RectangleF
    rect = New System.Drawing.RectangleF(Me.GridSizeW * colIndex + Me.MarginL, Me.GridSizeH * rowIndex + Me.MarginT, _
                                         Me.GridSizeW * Prn.ColCountGrid, _
                                         Me.GridSizeH)
    g.DrawString(value, Me.TitleFont, System.Drawing.Brushes.Black, rect, Me.StringFormatNear)
  End Sub

  ''' <summary>
  ''' The rectangle is always one row high; its horizontal extent depends on the alignment, so the
  ''' text is anchored to column colIndex.
  ''' </summary>
  Private Sub DrawFieldText(ByVal g As Graphics, ByVal colIndex As Integer, ByVal rowIndex As Integer, ByVal sf As StringFormat, ByVal value As String)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    Dim rect As System.Drawing.RectangleF
    Select Case sf.Alignment
      ' Near: from the left edge of colIndex across ColCountGrid columns, so text can run right
      ' past its own cell.
      Case System.Drawing.StringAlignment.Near
        rect = New System.Drawing.RectangleF(Me.GridSizeW * colIndex + Me.MarginL, Me.GridSizeH * rowIndex + Me.MarginT, _
                                             Me.GridSizeW * Prn.ColCountGrid, _
                                             Me.GridSizeH)
      ' Far: shifted left by ColCountGrid - 1 columns so the right edge is that of colIndex. With
      ' 14 columns, column 13 gives a box from column 0 to the right edge of column 13.
      Case System.Drawing.StringAlignment.Far
        colIndex -= (Prn.ColCountGrid - 1)
        rect = New System.Drawing.RectangleF(Me.GridSizeW * colIndex + Me.MarginL, Me.GridSizeH * rowIndex + Me.MarginT, _
                                             Me.GridSizeW * Prn.ColCountGrid, _
                                             Me.GridSizeH)
      ' Center: an odd width of (ColCountGrid \ 2) * 2 + 1 columns centred on colIndex. With 14
      ' columns the box is 15 wide and starts 7 columns left, so its middle falls at the middle of
      ' colIndex.
      Case System.Drawing.StringAlignment.Center
        colIndex -= Prn.ColCountGrid \ 2
        rect = New System.Drawing.RectangleF(Me.GridSizeW * colIndex + Me.MarginL, Me.GridSizeH * rowIndex + Me.MarginT, _
                                             Me.GridSizeW * ((Prn.ColCountGrid \ 2) * 2 + 1), _
                                             Me.GridSizeH)
    End Select
    g.DrawString(value, Me.FieldFont, System.Drawing.Brushes.Black, rect, sf)
  End Sub

  ''' <summary>
  ''' Draws a horizontal line on the lower edge of row rowIndex, from the left edge of colIndex1 to
  ''' the right edge of colIndex2; the pen is made and disposed here.
  ''' </summary>
  Private Sub DrawFieldLine(ByVal g As Graphics, _
                            ByVal colIndex1 As Integer, ByVal colIndex2 As Integer, ByVal rowIndex As Integer, _
                            ByVal dash As System.Drawing.Drawing2D.DashStyle)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    Using myPen As New Pen(System.Drawing.Color.Black, 1.0)
      myPen.DashStyle = dash
      g.DrawLine(myPen, _
                 Me.GridSizeW * (colIndex1 + 0) + Me.MarginL, Me.GridSizeH * (rowIndex + 1) + Me.MarginT, _
                 Me.GridSizeW * (colIndex2 + 1) + Me.MarginL, Me.GridSizeH * (rowIndex + 1) + Me.MarginT)
    End Using
  End Sub

  ''' <summary>
  ''' Draws the same line with a pen the caller owns, which is not disposed here, so the shared
  ''' System.Drawing.Pens instances can be passed.
  ''' </summary>
  Private Sub DrawFieldLine(ByVal g As Graphics, _
                            ByVal colIndex1 As Integer, ByVal colIndex2 As Integer, ByVal rowIndex As Integer, _
                            ByVal pen As System.Drawing.Pen)
    If Me.PrintPreview = False Then
      If Me.MyPageCounter < Me.PrintPageF Then
        Return
      End If
      If Me.MyPageCounter > Me.PrintPageT Then
        Return
      End If
    End If
    g.DrawLine(pen, _
               Me.GridSizeW * (colIndex1 + 0) + Me.MarginL, Me.GridSizeH * (rowIndex + 1) + Me.MarginT, _
               Me.GridSizeW * (colIndex2 + 1) + Me.MarginL, Me.GridSizeH * (rowIndex + 1) + Me.MarginT)
  End Sub

  ''' <summary>
  ''' Rebuilds the Used flags as lists parallel to the name lists, all False. It then scans every
  ''' floor and crude file under both extensions, so the columns are the same whichever mode prints.
  ''' </summary>
  Public Sub AddNameList()
    Me.PrintProject.ShuNameUsed.Clear()
    Me.PrintProject.KouNameUsed.Clear()
    Me.PrintProject.BuiNameUsed.Clear()
    For index As Integer = 0 To Me.PrintProject.ShuNameList.Count - 1
      Me.PrintProject.ShuNameUsed.Add(False)
    Next
    For index As Integer = 0 To Me.PrintProject.KouNameList.Count - 1
      Me.PrintProject.KouNameUsed.Add(False)
    Next
    For index As Integer = 0 To Me.PrintProject.BuiNameList.Count - 1
      Me.PrintProject.BuiNameUsed.Add(False)
    Next
    Dim fileName As String
    Dim filePath As String
    For index As Integer = 0 To Me.PrintProject.FloorList.Count - 1
      filePath = Me.PrintProject.FloorList(index).PathValue
      If String.IsNullOrEmpty(filePath) Then
        Continue For
      End If
      fileName = Path.GetDirectoryName(filePath) + "\" + Path.GetFileNameWithoutExtension(filePath)
      ' A missing .PXAB or .PXAS file is ignored inside AddNameListFromCsv.
      Me.AddNameListFromCsv(fileName + ".PXAB")
      Me.AddNameListFromCsv(fileName + ".PXAS")
    Next
    For index As Integer = 0 To Me.PrintProject.CrudeList.Count - 1
      filePath = Me.PrintProject.CrudeList(index).PathValue
      If String.IsNullOrEmpty(filePath) Then
        Continue For
      End If
      fileName = Path.GetDirectoryName(filePath) + "\" + Path.GetFileNameWithoutExtension(filePath)
      Me.AddNameListFromCsv(fileName + ".PXAB")
      Me.AddNameListFromCsv(fileName + ".PXAS")
    Next
    ' Removal runs from the end so each RemoveAt leaves the indexes still to visit unchanged. Each
    ' list ends up with its used old names in their old order, then new names in the order first
    ' seen.
    For index As Integer = Me.PrintProject.ShuNameUsed.Count - 1 To 0 Step -1
      If Me.PrintProject.ShuNameUsed(index) = False Then
        Me.PrintProject.ShuNameList.RemoveAt(index)
      End If
    Next
    For index As Integer = Me.PrintProject.KouNameUsed.Count - 1 To 0 Step -1
      If Me.PrintProject.KouNameUsed(index) = False Then
        Me.PrintProject.KouNameList.RemoveAt(index)
      End If
    Next
    For index As Integer = Me.PrintProject.BuiNameUsed.Count - 1 To 0 Step -1
      If Me.PrintProject.BuiNameUsed(index) = False Then
        Me.PrintProject.BuiNameList.RemoveAt(index)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Column positions in the data files: field 0 holds the element name, field 1 the Kou name and
  ''' fields from 2 on the values. With ColCountDetail 12, the ㎥ column sits at field 13.
  ''' </summary>
  Public Class Csv
    Public Shared ReadOnly ColCountDetail As Integer = 12

    Public Shared ReadOnly ColIndexElement As Integer = 0
    Public Shared ReadOnly ColIndexArea As Integer = 1
    Public Shared ReadOnly ColIndexDetail As Integer = 2
    Public Shared ReadOnly ColIndexM3 As Integer = ColIndexDetail + ColCountDetail - 1
  End Class
  ''' <summary>
  ''' The five Shared fields without ReadOnly are the live layout set by BeginPrint. The ReadOnly
  ''' rows put the title at row 0, the project at 2, the page at 3 and the header at 4, with 30
  ''' detail rows at 5 to 34 of a 35-row grid.
  ''' </summary>
  Public Class Prn
    Public Shared ColCountDetail As Integer
    Public Shared ColCountGrid As Integer
    Public Shared ColIndexPage As Integer
    Public Shared ColIndexTotal As Integer
    Public Shared ColIndexM3 As Integer

    Public Shared ReadOnly ColIndexTitle As Integer = 0
    Public Shared ReadOnly ColIndexProject As Integer = 0
    Public Shared ReadOnly ColIndexFloor As Integer = 0
    Public Shared ReadOnly ColIndexElement As Integer = 1
    Public Shared ReadOnly ColIndexDetail As Integer = 2

    Public Shared ReadOnly RowCountDetail As Integer = 30
    Public Shared ReadOnly RowCountGrid As Integer = RowCountDetail + 5
    Public Shared ReadOnly RowIndexTitle As Integer = 0
    Public Shared ReadOnly RowIndexProject As Integer = RowIndexTitle + 2
    Public Shared ReadOnly RowIndexPage As Integer = RowIndexProject + 1
    Public Shared ReadOnly RowIndexHeader As Integer = RowIndexPage + 1
    Public Shared ReadOnly RowIndexDetail As Integer = RowIndexHeader + 1

    ''' <summary>
    ''' Column 0 is the floor, 1 the element and 2 to 11 the values, followed by the total at 12 and
    ''' ㎥ at 13, which is also the page column.
    ''' </summary>
    Public Class Waku
      Public Shared ReadOnly ColCountDetail As Integer = 10
      Public Shared ReadOnly ColCountGrid As Integer = ColCountDetail + 4
      Public Shared ReadOnly ColIndexPage As Integer = ColCountGrid - 1
      Public Shared ReadOnly ColIndexTotal As Integer = ColCountDetail + 2
      Public Shared ReadOnly ColIndexM3 As Integer = ColIndexTotal + 1
    End Class

    ''' <summary>
    ''' One more value column than Waku: values in 2 to 12, total at 13, and ㎥ and page at 14.
    ''' </summary>
    Public Class Koku
      Public Shared ReadOnly ColCountDetail As Integer = 11
      Public Shared ReadOnly ColCountGrid As Integer = ColCountDetail + 4
      Public Shared ReadOnly ColIndexPage As Integer = ColCountGrid - 1
      Public Shared ReadOnly ColIndexTotal As Integer = ColCountDetail + 2
      Public Shared ReadOnly ColIndexM3 As Integer = ColIndexTotal + 1
    End Class
  End Class
  ''' <summary>
  ''' Reads the header line for value-column names and every later row for Kou and Bui names,
  ''' marking each one used or appending it.
  ''' </summary>
  Private Sub AddNameListFromCsv(ByVal csvFileName As String)
    If File.Exists(csvFileName) = False Then
      Return
    End If
    Dim value As String
    Dim currentFields As String()
    Dim index As Integer
    Dim shuIndex As Integer
    Dim kouIndex As Integer
    Dim buiIndex As Integer
    ' Encoding.Default is the system's default code page; fields are tab-separated, may be quoted,
    ' and are trimmed.
    Dim myParser As New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
    myParser.TextFieldType = FieldType.Delimited
    myParser.Delimiters = New String() {vbTab}
    myParser.HasFieldsEnclosedInQuotes = True
    myParser.TrimWhiteSpace = True
    ' The body runs at most once, reading only the header line; an empty file skips it.
    Do While myParser.EndOfData = False
      currentFields = myParser.ReadFields()
      ' Only the first 10 value columns of the header are looked at, and only those the line
      ' actually has.
      For index = 0 To Prn.Waku.ColCountDetail - 1
        If currentFields.Count > Csv.ColIndexDetail + index Then
          value = currentFields(Csv.ColIndexDetail + index)
          If Not String.IsNullOrEmpty(value) Then
            shuIndex = Me.PrintProject.ShuNameList.IndexOf(value)
            If shuIndex < 0 Then
              ' Formwork type names beyond 10 used ones are dropped. Their columns are not printed,
              ' and the loaders skip them because IndexOf returns -1. Names no file holds are
              ' pruned below, so they take no place.
              If Me.PrintProject.ShuNameUsed.FindAll(Function(used) used).Count < Prn.Waku.ColCountDetail Then
                Me.PrintProject.ShuNameList.Add(value)
                Me.PrintProject.ShuNameUsed.Add(True)
              End If
            ElseIf Me.PrintProject.ShuNameUsed.FindAll(Function(used) used).Count < Prn.Waku.ColCountDetail Then
              Me.PrintProject.ShuNameUsed(shuIndex) = True
            End If
          End If
        End If
      Next
      ' A header longer than 13 fields, or one whose last field is "立米", turns on the ㎥ column.
      If currentFields.Count > Csv.ColIndexM3 Then
        Me.PrintM3 = True
      End If
      If currentFields(currentFields.Count - 1) = "立米" Then '旧CSV対応
        Me.PrintM3 = True
      End If
      Exit Do
    Loop
    ' Rows shorter than two fields are ignored. Bui names have no cap, unlike Shu and Kou names.
    Do Until myParser.EndOfData = True
      currentFields = myParser.ReadFields()
      If currentFields.Count > Csv.ColIndexArea Then
        value = currentFields(Csv.ColIndexArea)
        If Not String.IsNullOrEmpty(value) Then
          kouIndex = Me.PrintProject.KouNameList.IndexOf(value)
          If kouIndex < 0 Then
            ' The cap of 11 used names matches the length of MyOutputKokuList, so after pruning
            ' kouIndex always falls inside that array.
            If Me.PrintProject.KouNameUsed.FindAll(Function(used) used).Count < Prn.Koku.ColCountDetail Then
              Me.PrintProject.KouNameList.Add(value)
              Me.PrintProject.KouNameUsed.Add(True)
            End If
          ElseIf Me.PrintProject.KouNameUsed.FindAll(Function(used) used).Count < Prn.Koku.ColCountDetail Then
            Me.PrintProject.KouNameUsed(kouIndex) = True
          End If
        End If
        value = currentFields(Csv.ColIndexElement)
        If Not String.IsNullOrEmpty(value) Then
          buiIndex = Me.PrintProject.BuiNameList.IndexOf(value)
          If buiIndex < 0 Then
            Me.PrintProject.BuiNameList.Add(value)
            Me.PrintProject.BuiNameUsed.Add(True)
          Else
            Me.PrintProject.BuiNameUsed(buiIndex) = True
          End If
        End If
      End If
    Loop
    myParser.Close()
  End Sub

  ''' <summary>
  ''' Adds each row of one file to three rows of MyOutputDataList: this floor's element row, the
  ''' floor subtotal (empty element) and the grand total (both names empty).
  ''' </summary>
  Private Sub AddCollectionFromCsvWaku(ByVal floorName As String, ByVal csvFileName As String)
    Dim currentFields As String()
    Dim indexDetail As Integer
    Dim indexShu As Integer
    Dim myParser As New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
    myParser.TextFieldType = FieldType.Delimited
    myParser.Delimiters = New String() {vbTab}
    myParser.HasFieldsEnclosedInQuotes = True
    myParser.TrimWhiteSpace = True
    Dim outputElement As OutputData
    Dim outputTotal As OutputData
    Dim outputAll As OutputData
    Dim headerFields As String() = Nothing
    Dim offset As Integer = 0
    ' Reads the header only; its names decide which ShuNameList column each value field goes to.
    Do While myParser.EndOfData = False
      headerFields = myParser.ReadFields()
      If Me.PrintM3 Then
        ' offset puts the ㎥ column on the last header field: Csv.ColIndexM3 - offset =
        ' headerFields.Count - 1. Data rows are read by the header's positions, so they must line
        ' up with it.
        offset = Csv.ColIndexM3 - headerFields.Count + 1
      Else
        ' Without ㎥ the offset lets the loop reach the last header field: a 12-field header gives
        ' offset 3 and indexDetail 0 to 9, fields 2 to 11.
        offset = Csv.ColIndexM3 - headerFields.Count + 2
      End If
      Exit Do
    Loop
    Do Until myParser.EndOfData = True
      currentFields = myParser.ReadFields()
      outputElement = Me.MyOutputDataList.GetDetail(floorName, currentFields(Csv.ColIndexElement))
      outputTotal = Me.MyOutputDataList.GetDetail(floorName, String.Empty)
      outputAll = Me.MyOutputDataList.GetDetail(String.Empty, String.Empty)
      ' With ㎥ the bound stops before the ㎥ field: a 14-field header gives offset 0 and fields 2
      ' to 12.
      For indexDetail = 0 To Csv.ColCountDetail - offset - If(Me.PrintM3, 2, 0)
        ' A header name not in ShuNameList (pruned or over the cap) gives -1, and its values are
        ' left out of the element row, subtotal and total alike.
        indexShu = Me.PrintProject.ShuNameList.IndexOf(headerFields(Csv.ColIndexDetail + indexDetail))
        If indexShu >= 0 Then
          outputElement.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputElement.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputTotal.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputTotal.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputAll.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputAll.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
        End If
      Next
      ' ㎥ is added only when the row reaches the ㎥ field.
      If Me.PrintM3 And currentFields.Count > Csv.ColIndexM3 - offset Then
        outputElement.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
        outputTotal.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
        outputAll.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
      End If
    Loop
    myParser.Close()
  End Sub

  ''' <summary>
  ''' Each row whose Kou name is in KouNameList is added twice: to the main table, with one column
  ''' per Kou name, and to that Kou index's own table, with one column per Shu name. Rows with an
  ''' unknown Kou name are dropped.
  ''' </summary>
  Private Sub AddCollectionFromCsvKoku(ByVal floorName As String, ByVal csvFileName As String)
    Dim currentFields As String()
    Dim kouIndex As Integer
    Dim indexDetail As Integer
    Dim indexShu As Integer
    Dim myParser As New FileIO.TextFieldParser(csvFileName, System.Text.Encoding.Default)
    myParser.TextFieldType = FieldType.Delimited
    myParser.Delimiters = New String() {vbTab}
    myParser.HasFieldsEnclosedInQuotes = True
    myParser.TrimWhiteSpace = True
    Dim outputElement As OutputData
    Dim outputTotal As OutputData
    Dim outputAll As OutputData
    Dim headerFields As String() = Nothing
    Dim offset As Integer = 0
    Do While myParser.EndOfData = False
      headerFields = myParser.ReadFields()
      If Me.PrintM3 Then
        offset = Csv.ColIndexM3 - headerFields.Count + 1
      Else
        offset = Csv.ColIndexM3 - headerFields.Count + 2
      End If
      Exit Do
    Loop
    Do Until myParser.EndOfData = True
      currentFields = myParser.ReadFields()
      kouIndex = Me.PrintProject.KouNameList.IndexOf(currentFields(Csv.ColIndexArea))
      If kouIndex >= 0 Then
        outputElement = Me.MyOutputDataList.GetDetail(floorName, currentFields(Csv.ColIndexElement))
        outputTotal = Me.MyOutputDataList.GetDetail(floorName, String.Empty)
        outputAll = Me.MyOutputDataList.GetDetail(String.Empty, String.Empty)
        ' In the main table every value field of a row is summed into its Kou index's column with
        ' no header lookup, so a row at Kou index 2 holding 1.5 and 2.0 adds 3.5 to column 2.
        For indexDetail = 0 To Csv.ColCountDetail - offset - If(Me.PrintM3, 2, 0)
          outputElement.M2Value(kouIndex) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputElement.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputTotal.M2Value(kouIndex) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputTotal.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputAll.M2Value(kouIndex) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          outputAll.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
        Next
        If Me.PrintM3 And currentFields.Count > Csv.ColIndexM3 - offset Then
          outputElement.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
          outputTotal.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
          outputAll.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
        End If
        ' The same row is then split by header name into table kouIndex, as in
        ' AddCollectionFromCsvWaku, so that table's columns follow ShuNameList.
        outputElement = Me.MyOutputKokuList(kouIndex).GetDetail(floorName, currentFields(Csv.ColIndexElement))
        outputTotal = Me.MyOutputKokuList(kouIndex).GetDetail(floorName, String.Empty)
        outputAll = Me.MyOutputKokuList(kouIndex).GetDetail(String.Empty, String.Empty)
        For indexDetail = 0 To Csv.ColCountDetail - offset - If(Me.PrintM3, 2, 0)
          indexShu = Me.PrintProject.ShuNameList.IndexOf(headerFields(Csv.ColIndexDetail + indexDetail))
          If indexShu >= 0 Then
            outputElement.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
            outputElement.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
            outputTotal.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
            outputTotal.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
            outputAll.M2Value(indexShu) += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
            outputAll.M2Total += CDbl(currentFields(Csv.ColIndexDetail + indexDetail))
          End If
        Next
        If Me.PrintM3 And currentFields.Count > Csv.ColIndexM3 - offset Then
          outputElement.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
          outputTotal.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
          outputAll.M3Value += CDbl(currentFields(Csv.ColIndexM3 - offset))
        End If
      End If
    Loop
    myParser.Close()
  End Sub

  ''' <summary>
  ''' Orders rows for printing. Rows with an empty floor (the grand total) go last; other floors
  ''' sort by a rank taken from the name, then by the name itself. Within one floor, element rows
  ''' follow BuiNameList position and the subtotal comes last.
  ''' </summary>
  Private Function CompareDetail(ByVal data1 As OutputData, ByVal data2 As OutputData) As Integer
    If String.IsNullOrEmpty(data1.FloorName) AndAlso Not String.IsNullOrEmpty(data2.FloorName) Then
      Return 1
    End If
    If String.IsNullOrEmpty(data2.FloorName) AndAlso Not String.IsNullOrEmpty(data1.FloorName) Then
      Return -1
    End If
    Dim order1 As Integer
    ' The rank uses the name with its digits removed. "基礎" gives 100, "B2F" reads as "BF" and
    ' gives 300 - 2 = 298, "3F" gives 303, "PH1F" gives 401 and "雑工事" gives 500. Another name
    ' containing "基礎" after its first character gives 101, and anything else 900, so B2F, B1F, 1F,
    ' 10F and PH1F sort in that order.
    Select Case Regex.Replace(data1.FloorName, "[0-9]", "")
      Case "基礎"
        order1 = 100
      Case "BF"
        Dim intRegex As New Regex("^B(?<value>\d+?)F$", RegexOptions.Singleline)
        order1 = CInt(300 - CDbl(intRegex.Match(data1.FloorName).Groups("value").Value))
      Case "F"
        Dim intRegex As New Regex("^(?<value>\d+?)F$", RegexOptions.Singleline)
        order1 = CInt(300 + CDbl(intRegex.Match(data1.FloorName).Groups("value").Value))
      Case "PHF"
        Dim intRegex As New Regex("^PH(?<value>\d+?)F$", RegexOptions.Singleline)
        order1 = CInt(400 + CDbl(intRegex.Match(data1.FloorName).Groups("value").Value))
      Case "雑工事"
        order1 = 500
      Case Else
        If data1.FloorName.IndexOf("基礎") > 0 Then
          order1 = 101
        Else
          order1 = 900
        End If
    End Select
    Dim order2 As Integer
    ' Same ranking for the second row.
    Select Case Regex.Replace(data2.FloorName, "[0-9]", "")
      Case "基礎"
        order2 = 100
      Case "BF"
        Dim intRegex As New Regex("^B(?<value>\d+?)F$", RegexOptions.Singleline)
        order2 = CInt(300 - CDbl(intRegex.Match(data2.FloorName).Groups("value").Value))
      Case "F"
        Dim intRegex As New Regex("^(?<value>\d+?)F$", RegexOptions.Singleline)
        order2 = CInt(300 + CDbl(intRegex.Match(data2.FloorName).Groups("value").Value))
      Case "PHF"
        Dim intRegex As New Regex("^PH(?<value>\d+?)F$", RegexOptions.Singleline)
        order2 = CInt(400 + CDbl(intRegex.Match(data2.FloorName).Groups("value").Value))
      Case "雑工事"
        order2 = 500
      Case Else
        If data2.FloorName.IndexOf("基礎") > 0 Then
          order2 = 101
        Else
          order2 = 900
        End If
    End Select
    If order1 <> order2 Then
      Return order1 - order2
    End If
    ' Floors of the same order, such as two unknown names at 900, are kept apart by name.
    If data1.FloorName <> data2.FloorName Then
      Return String.CompareOrdinal(data1.FloorName, data2.FloorName)
    End If
    ' Within one floor, the row without an element (the subtotal) sorts after the element rows.
    If String.IsNullOrEmpty(data1.ElementName) AndAlso Not String.IsNullOrEmpty(data2.ElementName) Then
      Return 1
    End If
    If String.IsNullOrEmpty(data2.ElementName) AndAlso Not String.IsNullOrEmpty(data1.ElementName) Then
      Return -1
    End If
    ' Elements follow BuiNameList order; a name missing from the list gives -1 and sorts before
    ' listed ones.
    Return Me.PrintProject.BuiNameList.IndexOf(data1.ElementName) - Me.PrintProject.BuiNameList.IndexOf(data2.ElementName)
  End Function
End Class
