' Shows one project's floor and miscellaneous-work data files in two grids, starts the external
' editing program for a double-clicked row, and drives printing through a customised print
' preview. Load fills the grids from MyProject through LoadProject, and each double-click path
' calls LoadProject again once the external program exits, after first copying the memo box back
' into MyProject. BtnPrint_Click sets up PrintDocumentProject and opens the preview dialog. Where
' that dialog has a ToolStrip, its own items are hidden and replacement buttons reach the hidden
' ones by index and reflection. The PrintDocument events hand the work to MyProjectPrint, whose
' PrintPreview flag, MyPageCounter and page range tie the preview and the real print together, and
' a winspool wrapper at the end reads a printer's PRINTER_INFO_2 record.
Option Explicit On

Imports System.Runtime.InteropServices

Public Class FormDetail

    ''' <summary>
    ''' Column positions shared by DgvFloor and DgvCrude; both grids must keep their columns in this
    ''' order, because every cell access here indexes by these values.
    ''' </summary>
    Private Enum ColumnIndexType
        名称
        パス
        階高
    End Enum
    ''' <summary>
    ''' Wraps paths and names in double quotes inside the external program's argument strings, so
    ''' values that contain spaces stay one argument.
    ''' </summary>
    Private Const DoubleQuotation As String = """"
    ''' <summary>
    ''' Row counts passed to CommonGui.JustGridView for the floor grid and the miscellaneous-work
    ''' grid, both at start-up and after each reload.
    ''' </summary>
    Private Const DISPLAY_FLOOR As Integer = 10
    Private Const DISPLAY_CRUDE As Integer = 1


    ''' <summary>
    ''' Set to True once the form has first been shown.
    ''' </summary>
    Private IsShown As Boolean = False
    ''' <summary>
    ''' The project being shown; the memo and any new data-file paths are written back into this
    ''' object.
    ''' </summary>
    Private MyProject As Project
    Private MyProjectSetting As ProjectSetting
    Private MyProjectPrint As ProjectPrint
    ''' <summary>
    ''' Zoom bounds and step for the custom zoom buttons, and the same bounds decide in
    ''' SetButtonEnabled whether each zoom button stays enabled.
    ''' </summary>
    Private Const PreviewZoomMax As Single = 2
    Private Const PreviewZoomMin As Single = 0.5
    Private Const PreviewZoomVal As Single = 0.2
    ''' <summary>
    ''' Index of the page-number NumericUpDown among the preview dialog's own toolbar items.
    ''' </summary>
    Private Const PreviewPageNumberIndex As Integer = 10
    ''' <summary>
    ''' Either 1 or 2, set by the one-page and two-page buttons; ShowPage and SetButtonEnabled use
    ''' it to label pairs of pages and to stop Next one page early.
    ''' </summary>
    Private DisplayPageCount As Integer = 1

    ''' <summary>
    ''' These are created anew in BtnPrint_Click for each preview; on Mono the custom toolbar items
    ''' are never built and stay Nothing.
    ''' </summary>
    Private WithEvents PreviewDialog As PrintPreviewDialog
    Private WithEvents ToolButtonPrint As ToolStripButton
    Private WithEvents ToolButton1Page As ToolStripButton
    Private WithEvents ToolButton2Page As ToolStripButton
    Private WithEvents ToolButtonZoomI As ToolStripButton
    Private WithEvents ToolButtonZoomO As ToolStripButton
    Private WithEvents ToolButtonPrev As ToolStripButton
    Private WithEvents ToolButtonNext As ToolStripButton
    Private WithEvents ToolButtonClose As ToolStripButton
    Private WithEvents ToolLabelPage As ToolStripLabel
    Private WithEvents RadioPrintAll As RadioButton
    Private WithEvents RadioPrintSel As RadioButton
    Private WithEvents TextPageF As ExTextBox
    Private WithEvents TextPageT As ExTextBox
    Private WithEvents NumericPageF As NumericUpDown
    Private WithEvents NumericPageT As NumericUpDown
    Private WithEvents LabelPageF As Label
    Private WithEvents LabelPageT As Label

    ''' <summary>
    ''' The project is stored before InitializeComponent, so it is already available to anything
    ''' that runs during designer setup.
    ''' </summary>
    Public Sub New(ByVal targetProject As Project)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.MyProject = targetProject
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' The grids are shaped before LoadProject fills them, and MyProjectPrint is created last from
    ''' the same project that the grids show.
    ''' </summary>
    Private Sub FormDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' 画面初期設定
        CommonGui.SetWindowLocation(Me)
        ' 初期処理
        CommonGui.ClearControlsContents(Me.Controls)
        InitDataGridFloor()
        InitDataGridCrude()

        ' プロジェクト設定読み込み
        MyProjectSetting = ProjectIO.LoadSetting()
        ' プロジェクト読み込み
        LoadProject()

        ' プロジェクト印刷開始処理
        MyProjectPrint = New ProjectPrint(MyProject)

    End Sub

    Private Sub FormDetail_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        IsShown = True
        ' Moves focus to the first tab-stop control on the form, nested children included, with
        ' wrap-around.
        Me.SelectNextControl(Me, True, True, True, True)

    End Sub

    ''' <summary>
    ''' Copies the memo box into the project on close, so edits made since the last reload are not
    ''' lost.
    ''' </summary>
    Private Sub FormDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' メモ反映
        MyProject.Memo = Me.TextMemo.Text

    End Sub

    ''' <summary>
    ''' 事前準備
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click

        ' プロジェクト印刷開始処理
        MyProjectPrint.PrintPreview = True

        '印刷に必要な情報を「PrintDocumentProject」にセットする
        ' ページサイズ、向きを設定
        For Each ps As System.Drawing.Printing.PaperSize In Me.PrintDocumentProject.PrinterSettings.PaperSizes
            ' Picks the printer paper whose name matches the saved setting; if none matches, the
            ' printer's default size is kept, and if several match, the last one wins.
            If ps.PaperName = MyProjectSetting.PaperName Then   ' プロジェクト登録に合わせる
                Me.PrintDocumentProject.DefaultPageSettings.PaperSize = ps
            End If
        Next
        Me.PrintDocumentProject.DefaultPageSettings.Landscape = MyProjectSetting.LandScape
        ' Margins are in hundredths of an inch, so each side gets half an inch.
        Me.PrintDocumentProject.DefaultPageSettings.Margins = New Drawing.Printing.Margins(50, 50, 50, 50)

        '印刷コントローラを「StandardPrintController」に設定
        Me.PrintDocumentProject.PrintController = New Drawing.Printing.StandardPrintController

        '印刷ダイアログを表示する場合は以下のようにする
        Dim dialog As New PrintDialog
        dialog.Document = Me.PrintDocumentProject
        ' The preview is not built at all unless the user confirms the print dialog.
        If dialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Mono's PrintDialog wraps this controller in one with a status dialog, which its preview then prints through; .NET Framework leaves it.
        Me.PrintDocumentProject.PrintController = New Drawing.Printing.StandardPrintController

        ' 準備ができたところで印刷
        ' 印刷プレビューを表示する場合は、PrintPreviewDialogを使用する
        Me.PreviewDialog = New PrintPreviewDialog
        ' Manual start position lets SetBounds make the preview fill the primary screen's working
        ' area.
        Me.PreviewDialog.StartPosition = FormStartPosition.Manual
        With Screen.PrimaryScreen.WorkingArea
            Me.PreviewDialog.SetBounds(.Left, .Top, .Width, .Height)
        End With
        Dim assm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Me.PreviewDialog.Icon = New Icon(assm.GetManifestResourceStream("PrjMng.Print.ico"))
        Me.PreviewDialog.Text = "プレビュー"

        ' The page-range panel is rebuilt for every preview and later hosted inside the preview
        ' toolbar; its radio buttons and text boxes feed PrintPageF and PrintPageT.
        Me.PanelPage = New Panel : Me.PanelPage.TabStop = True : Me.PanelPage.AutoSize = True
        Me.PanelPage.BackColor = System.Drawing.Color.Transparent
        Me.RadioPrintAll = New RadioButton : Me.RadioPrintSel = New RadioButton
        Me.RadioPrintAll.Parent = Me.PanelPage : Me.RadioPrintSel.Parent = Me.PanelPage
        Me.RadioPrintAll.Location = New Point(4, 8) : Me.RadioPrintSel.Location = New Point(4, 35)
        Me.RadioPrintAll.AutoSize = True : Me.RadioPrintSel.AutoSize = True
        Me.RadioPrintAll.Text = "すべて" : Me.RadioPrintSel.Text = "ページ指定"
        Me.TextPageF = New ExTextBox : Me.TextPageT = New ExTextBox
        Me.TextPageF.Parent = Me.PanelPage : Me.TextPageT.Parent = Me.PanelPage
        Me.TextPageF.BorderStyle = BorderStyle.FixedSingle : Me.TextPageT.BorderStyle = BorderStyle.FixedSingle
        Me.TextPageF.BorderColor = Color.Gray : Me.TextPageT.BorderColor = Color.Gray
        Me.TextPageF.Location = New Point(92, 8) : Me.TextPageT.Location = New Point(92, 35)
        Me.TextPageF.Size = New Size(38, 22) : Me.TextPageT.Size = New Size(38, 22)
        Me.TextPageF.TextAlign = HorizontalAlignment.Right : Me.TextPageT.TextAlign = HorizontalAlignment.Right
        ' Two digits allow page numbers from 1 to 99 in the range boxes.
        Me.TextPageF.MaxLength = 2 : Me.TextPageT.MaxLength = 2

        Me.LabelPageF = New Label : Me.LabelPageT = New Label
        Me.LabelPageF.Parent = Me.PanelPage : Me.LabelPageT.Parent = Me.PanelPage
        Me.LabelPageF.Location = New Point(132, 10) : Me.LabelPageT.Location = New Point(132, 37)
        Me.LabelPageF.AutoSize = True : Me.LabelPageT.AutoSize = True
        Me.LabelPageF.Text = "ページから" : Me.LabelPageT.Text = "ページまで"

        ' The cast relies on the built-in dialog keeping its ToolStrip at Controls(1);
        ' SetButtonEnabled makes the same assumption.
        Dim toolStrip As ToolStrip = TryCast(Me.PreviewDialog.Controls(1), ToolStrip)
        ' Mono's dialog holds a ToolBar at Controls(0) and no ToolStrip: it keeps its own toolbar, whose print button prints all pages.
        If toolStrip Is Nothing Then AddHandler CType(Me.PreviewDialog.Controls(0), ToolBar).ButtonClick, AddressOf MonoToolBar_ButtonClick : GoTo ShowPreview
        toolStrip.TabStop = True
        toolStrip.RenderMode = ToolStripRenderMode.Professional
        toolStrip.Height = 64
        toolStrip.ImageScalingSize = New Size(32, 32)

        ' 使用できないボタンを隠す
        For Each item In toolStrip.Items
            item.Visible = False
            item.Enabled = False
        Next
        Me.ToolButtonPrint = GetToolStripButton("印刷", "PrjMng.Print.ico")
        ' The replacement items are appended after the built-in ones, so they never shift the
        ' indexes of the hidden items.
        toolStrip.Items.Add(Me.ToolButtonPrint)

        toolStrip.Items.Add(New ToolStripControlHost(Me.PanelPage))
        toolStrip.Items.Add(New ToolStripSeparator)
        Me.ToolButton1Page = GetToolStripButton("１ページ", "PrjMng.Page1.ico")
        Me.ToolButton2Page = GetToolStripButton("２ページ", "PrjMng.Page2.ico")
        Me.ToolButtonZoomO = GetToolStripButton("縮小", "PrjMng.ZoomOut.ico")
        Me.ToolButtonZoomI = GetToolStripButton("拡大", "PrjMng.ZoomIn.ico")
        ' The zoom and page-navigation buttons start disabled; SetButtonEnabled turns them on
        ' after the first ToolButton1Page click in EndPrint.
        Me.ToolButtonZoomO.Enabled = False : Me.ToolButtonZoomI.Enabled = False
        toolStrip.Items.Add(Me.ToolButton1Page)
        toolStrip.Items.Add(Me.ToolButton2Page)
        toolStrip.Items.Add(Me.ToolButtonZoomO)
        toolStrip.Items.Add(Me.ToolButtonZoomI)

        toolStrip.Items.Add(New ToolStripSeparator)
        Me.ToolButtonPrev = GetToolStripButton("前ページ", "PrjMng.PagePrev.ico")
        Me.ToolButtonNext = GetToolStripButton("次ページ", "PrjMng.PageNext.ico")
        Me.ToolButtonPrev.Enabled = False : Me.ToolButtonNext.Enabled = False
        toolStrip.Items.Add(Me.ToolButtonPrev)
        toolStrip.Items.Add(Me.ToolButtonNext)

        toolStrip.Items.Add(New ToolStripSeparator)
        Me.ToolButtonClose = GetToolStripButton("閉じる", "PrjMng.Close.ico")
        toolStrip.Items.Add(Me.ToolButtonClose)

        toolStrip.Items.Add(New ToolStripSeparator)
        ' Starts empty; ShowPage writes the current page text into it.
        Me.ToolLabelPage = GetToolStripLabel("")
        toolStrip.Items.Add(Me.ToolLabelPage)

        Me.TextPageF.TextPadding = New Padding(3, 3, 3, 3)
        Me.TextPageT.TextPadding = New Padding(3, 3, 3, 3)

ShowPreview:
        ' フォームに関連付け
        Me.PreviewDialog.Document = Me.PrintDocumentProject
        ' Showing the preview runs the PrintDocument events, so BeginPrint, PrintPage and EndPrint
        ' all run inside this modal call.
        Me.PreviewDialog.ShowDialog()
        ' Once the dialog has closed, it is disposed and the field is cleared, so later preview
        ' handlers never touch a closed dialog.
        Me.PreviewDialog.Dispose()
        Me.PreviewDialog = Nothing

    End Sub

    Private Sub Btn3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn3D.Click

        ' Only the current project goes into the collection, so the viewer receives just this one
        ' project.
        Dim colPrj As New ProjectCollection
        Dim pfeDir As String = MyProjectSetting.PfeDataDir

        ' 指定のプロジェクトのみのXML
        colPrj.Add(MyProject)

        Try
            ' The data folder is created only when a folder is configured and does not yet exist.
            If Not String.IsNullOrEmpty(pfeDir) AndAlso Not My.Computer.FileSystem.DirectoryExists(pfeDir) Then
                My.Computer.FileSystem.CreateDirectory(pfeDir)
            End If

            pfeDir &= "\tmp3DPrj.xml"
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(ProjectCollection))
            ' UTF-8 without a byte-order mark; False in the first argument overwrites any file
            ' left from an earlier run.
            Dim sWriter As New System.IO.StreamWriter(pfeDir, False, _
                   New System.Text.UTF8Encoding(False))
            serializer.Serialize(sWriter, colPrj)
            sWriter.Close()
        Catch ex As Exception
            Throw
        End Try

        Dim pi As New ProcessStartInfo
        ' The viewer is taken from the same folder as the configured editing program and not from
        ' PfeExePath itself.
        pi.FileName = System.IO.Path.GetDirectoryName(MyProjectSetting.PfeExePath)
        pi.FileName &= "\PWVIEW.exe"
        pi.Arguments = "/m " & DoubleQuotation & pfeDir & DoubleQuotation
        ' This blocks the UI until the viewer exits, and only then is the temporary XML file
        ' removed.
        Process.Start(pi).WaitForExit()

        System.IO.File.Delete(pfeDir)

    End Sub

    Private Sub BtnOrder_Click(sender As Object, e As EventArgs) Handles BtnOrder.Click

        ' 起動時にリスト作成
        MyProjectPrint.AddNameList()

        Dim fn As New FormNameList(MyProject)
        Dim res = fn.ShowDialog()
        ' Both OK and Cancel lead to the same outcome: nothing here reacts to the dialog result.
        Select Case res
            Case Windows.Forms.DialogResult.OK
            Case Windows.Forms.DialogResult.Cancel
        End Select

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        'フォームを閉じる
        Me.Close()

    End Sub

    ''' <summary>
    ''' Shared by both grids. Entering with Shift held (Shift+Tab, arriving backwards) selects the
    ''' last row, otherwise the first. The grid must hold at least one row here.
    ''' </summary>
    Private Sub DgvFloor_Enter(sender As Object, e As EventArgs) Handles DgvFloor.Enter, DgvCrude.Enter

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.Rows(0).Selected = True
        Else
            dgv.Rows(dgv.RowCount - 1).Selected = True
        End If

    End Sub
    Private Sub DgvFloor_Leave(sender As Object, e As EventArgs) Handles DgvFloor.Leave, DgvCrude.Leave

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)
        ' Clears the selection on leave, so only the grid that has focus shows a highlighted row.
        dgv.ClearSelection()

    End Sub

    Private Sub DgvFloor_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DgvFloor.CellPainting, DgvCrude.CellPainting

        ' Header cells (index -1) are skipped and drawn normally; only data cells lose the focus
        ' rectangle.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then

            'フォーカス枠は描画しない
            Dim paintParts As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus

            '描画する
            e.Paint(e.ClipBounds, paintParts)

            '他の描画が不要なら、Handledプロパティをtrueにする
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Opens the clicked floor's data file in the external program. An empty row may first be
    ''' filled from a later row, or given a new path; after the program exits, the project is
    ''' reloaded and the scroll position and current cell are restored.
    ''' </summary>
    Private Sub DgvFloor_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvFloor.CellDoubleClick

        ' ヘッダー
        If e.RowIndex < 0 Then Return

        ' 実行ファイル無い
        If IsErrorExeFile() Then Return

        Try

            Dim nextPathValue As String = String.Empty
            Dim nextName As String = String.Empty
            ' Finds the first later row whose file exists; rows with an empty path or a missing
            ' file are skipped and the candidate is cleared, so after the loop both values are
            ' empty when no later row qualifies.
            For i As Integer = e.RowIndex + 1 To MyProject.FloorList.Count - 1
                ' 次 > 基礎
                nextPathValue = MyProject.FloorList(i).PathValue
                nextName = MyProject.FloorList(i).DataName
                If Not String.IsNullOrEmpty(nextPathValue) AndAlso System.IO.File.Exists(nextPathValue) Then
                    Exit For
                Else
                    nextPathValue = String.Empty
                    nextName = String.Empty
                End If
            Next

            Dim pathValue As String = MyProject.FloorList(e.RowIndex).PathValue
            Dim dName As String = MyProject.FloorList(e.RowIndex).DataName

            ' 未設定なら(次は設定済み)
            If String.IsNullOrEmpty(pathValue) AndAlso Not String.IsNullOrEmpty(nextPathValue) Then
                ' Button3 (Cancel) is the default, so pressing Enter does not start a copy.
                Select Case MessageDialog.Show( _
                    {"データファイルが指定されていません。", _
                     "ひらいだしくんの起動前に、データの複写を行いますか？", _
                     "複写元 : " & nextName}, _
                     "ひらいだしくんの起動", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                     MessageBoxDefaultButton.Button3)
                    Case Windows.Forms.DialogResult.Yes
                        ' フォルダがない
                        pathValue = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dName)
                        Dim pjDir As String = IO.Path.GetDirectoryName(pathValue)
                        If Not My.Computer.FileSystem.DirectoryExists(pjDir) Then
                            My.Computer.FileSystem.CreateDirectory(pjDir)
                        End If

                        ' 複写
                        Select Case nextName
                            ' A 基礎 source is not copied as a file but converted by the external
                            ' program in /c mode: the new file comes first and the source last,
                            ' and the program is awaited before the path is stored.
                            Case "基礎"
                                Dim pi As New ProcessStartInfo
                                pi.FileName = MyProjectSetting.PfeExePath
                                ' The /n: value joins project name and row name with no separator,
                                ' so "P1" and "1F" give "P11F".
                                pi.Arguments = String.Format("/c /l:0 /h:{0} /n:{1} /p:{2} {3}", _
                                                             MyProject.FloorList(e.RowIndex).HeightValue.ToString(), _
                                                             DoubleQuotation & MyProject.ProjectName & dName & DoubleQuotation, _
                                                             DoubleQuotation & pathValue & DoubleQuotation, _
                                                             DoubleQuotation & nextPathValue & DoubleQuotation)
                                Process.Start(pi).WaitForExit()

                            Case Else
                                ' Any other source is copied byte for byte, and True overwrites an
                                ' existing target.
                                My.Computer.FileSystem.CopyFile(nextPathValue, pathValue, True)
                        End Select

                        MyProject.FloorList(e.RowIndex).PathValue = pathValue

                    ' No falls through with the path still empty, so the new-data prompt below
                    ' then appears; Cancel abandons the whole launch.
                    Case Windows.Forms.DialogResult.No
                    Case Windows.Forms.DialogResult.Cancel
                        Return
                End Select

            End If

            ' 未設定なら
            If String.IsNullOrEmpty(pathValue) Then
                Select Case MessageDialog.Show( _
                    {"新規データで、ひらいだしくんを起動します"}, _
                    "ひらいだしくんの起動", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button2)
                    Case Windows.Forms.DialogResult.OK

                        pathValue = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dName)
                        Dim pjDir As String = IO.Path.GetDirectoryName(pathValue)
                        If Not My.Computer.FileSystem.DirectoryExists(pjDir) Then
                            My.Computer.FileSystem.CreateDirectory(pjDir)
                        End If

                        MyProject.FloorList(e.RowIndex).PathValue = pathValue

                    Case Windows.Forms.DialogResult.Cancel
                        Return
                End Select

            End If

            Dim pi2 As New ProcessStartInfo
            pi2.FileName = MyProjectSetting.PfeExePath
            ' Rows named 基礎 are opened with /l:1, and all other floors with /l:0.
            Select Case MyProject.FloorList(e.RowIndex).DataName
                Case "基礎"
                    pi2.Arguments = String.Format("/m /l:1 /h:{0} /n:{1} {2}", _
                                                 MyProject.FloorList(e.RowIndex).HeightValue.ToString(), _
                                                 DoubleQuotation & MyProject.ProjectName & dName & DoubleQuotation, _
                                                 DoubleQuotation & pathValue & DoubleQuotation)
                Case Else
                    pi2.Arguments = String.Format("/m /l:0 /h:{0} /n:{1} {2}", _
                                                 MyProject.FloorList(e.RowIndex).HeightValue.ToString(), _
                                                 DoubleQuotation & MyProject.ProjectName & dName & DoubleQuotation, _
                                                 DoubleQuotation & pathValue & DoubleQuotation)
            End Select
            ' Waits for the external program so the reload below sees the files it wrote.
            Process.Start(pi2).WaitForExit()

            ' The scroll position is saved because LoadProject clears and rebuilds the rows. It is
            ' restored afterwards along with the clicked cell.
            ' Mono's FirstDisplayedCell is only what was set to it (Nothing here); .NET Framework gives the first row shown.
            Dim firstRow As Integer = Me.DgvFloor.FirstDisplayedScrollingRowIndex

            ' メモ反映
            MyProject.Memo = Me.TextMemo.Text
            LoadProject()
            Me.DgvFloor.FirstDisplayedScrollingRowIndex = firstRow
            ' Setting CurrentCell after the reload reselects the clicked cell, which the rebuilt
            ' rows had cleared.
            Me.DgvFloor.CurrentCell = Me.DgvFloor(e.ColumnIndex, e.RowIndex)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the floor handler but with no copy-from-later-row step; the height argument is
    ''' always "0".
    ''' </summary>
    Private Sub DgvCrude_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvCrude.CellDoubleClick

        ' ヘッダー
        If e.RowIndex < 0 Then Return

        ' 実行ファイル無い
        If IsErrorExeFile() Then Return

        Try
            Dim pathValue As String = MyProject.CrudeList(e.RowIndex).PathValue
            Dim dName As String = MyProject.CrudeList(e.RowIndex).DataName

            ' 未設定なら
            If String.IsNullOrEmpty(pathValue) Then
                Select Case MessageDialog.Show( _
                    {"新規データで、ひらいだしくんを起動します"}, _
                    "ひらいだしくんの起動", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button2)
                    Case Windows.Forms.DialogResult.OK

                        pathValue = String.Format("{0}\{1}\{2}.PXA", MyProjectSetting.PfeDataDir, MyProject.ProjectName, dName)
                        Dim pjDir As String = IO.Path.GetDirectoryName(pathValue)
                        If Not My.Computer.FileSystem.DirectoryExists(pjDir) Then
                            My.Computer.FileSystem.CreateDirectory(pjDir)
                        End If

                        MyProject.CrudeList(e.RowIndex).PathValue = pathValue

                    Case Windows.Forms.DialogResult.Cancel
                        Return
                End Select

            End If

            Dim pi2 As New ProcessStartInfo
            pi2.FileName = MyProjectSetting.PfeExePath
            ' Arguments are built only for 雑工事 rows; any other name leaves them empty, and the
            ' program starts with no arguments.
            Select Case MyProject.CrudeList(e.RowIndex).DataName
                Case "雑工事"
                    pi2.Arguments = String.Format("/m /l:0 /h:{0} /n:{1} {2}", _
                                                 "0", _
                                                 DoubleQuotation & MyProject.ProjectName & dName & DoubleQuotation, _
                                                 DoubleQuotation & pathValue & DoubleQuotation)
                Case Else
            End Select
            ' Mono's FirstDisplayedCell is only what was set to it (Nothing here); .NET Framework gives the first row shown.
            Dim firstRow As Integer = Me.DgvCrude.FirstDisplayedScrollingRowIndex
            Process.Start(pi2).WaitForExit()

            ' メモ反映
            MyProject.Memo = Me.TextMemo.Text
            LoadProject()
            Me.DgvCrude.FirstDisplayedScrollingRowIndex = firstRow
            Me.DgvCrude.CurrentCell = Me.DgvCrude(e.ColumnIndex, e.RowIndex)


        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "プレビュー"
    Private Sub RadioPrintAll_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPrintAll.CheckedChanged

        ' Choosing All fills the range boxes with 1 and the page count, then locks them;
        ' MyPageCounter holds the total here because the preview has already been generated.
        If Me.RadioPrintAll.Checked Then
            Me.TextPageF.Text = "1"
            Me.TextPageT.Text = MyProjectPrint.MyPageCounter.ToString("0")

            Me.TextPageF.Enabled = False : Me.TextPageT.Enabled = False
            Me.LabelPageF.Enabled = False : Me.LabelPageT.Enabled = False
        End If


    End Sub
    Private Sub RadioPrintSel_CheckedChanged(sender As Object, e As EventArgs) Handles RadioPrintSel.CheckedChanged

        ' Only unlocks the boxes and keeps their current values as the starting range.
        If Me.RadioPrintSel.Checked Then
            Me.TextPageF.Enabled = True : Me.TextPageT.Enabled = True
            Me.LabelPageF.Enabled = True : Me.LabelPageT.Enabled = True
        End If

    End Sub

    Private Sub TextPageF_KeyPress(ByVal sender As Object, _
                  ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                  TextPageF.KeyPress, TextPageT.KeyPress

        Const BS As Char = ControlChars.Back
        Const TAB As Char = ControlChars.Tab
        ' Only digits and Backspace reach the box. Tab from either box moves focus to TextPageT,
        ' and every other key is swallowed.
        Select Case e.KeyChar
            Case "0"c To "9"c, BS
                'キーを処理している他のコントロールに渡す
            Case TAB
                ' TextPageTに切り替え
                Me.TextPageT.Focus()
                e.Handled = True
            Case Else
                '入力をキャンセルする
                e.Handled = True
        End Select

    End Sub
    Private Sub TextPageF_TextChanged(sender As Object, e As EventArgs) Handles TextPageF.TextChanged, TextPageT.TextChanged

        Dim txt As ExTextBox = CType(sender, ExTextBox)
        ' Normalises the text through Val, so "07" becomes "7" and an empty box becomes "0", then
        ' puts the caret at the end.
        txt.Text = Val(txt.Text).ToString("0")
        txt.SelectionStart = txt.Text.Length

    End Sub
    Private Sub TextPageF_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextPageF.Validating

        ' Clamps the start page into 1 to MyPageCounter and pulls the end page up to match. With 5
        ' pages, a start of "7" becomes "5" and an end of "3" becomes "5".
        Dim pageValue As Double = Val(Me.TextPageF.Text)
        If pageValue < 1.0 Then
            Me.TextPageF.Text = "1"
        ElseIf pageValue > MyProjectPrint.MyPageCounter Then
            Me.TextPageF.Text = MyProjectPrint.MyPageCounter.ToString("0")
        End If

        If Val(Me.TextPageT.Text) < Val(Me.TextPageF.Text) Then Me.TextPageT.Text = Me.TextPageF.Text

    End Sub
    Private Sub TextPageT_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextPageT.Validating

        ' Keeps the end page between the start page and MyPageCounter; with a start of 2 and 5
        ' pages, "1" becomes "2" and "9" becomes "5".
        Dim pageValue As Double = Val(Me.TextPageT.Text)
        If pageValue < Val(Me.TextPageF.Text) Then
            Me.TextPageT.Text = Me.TextPageF.Text
        ElseIf pageValue > MyProjectPrint.MyPageCounter Then
            Me.TextPageT.Text = MyProjectPrint.MyPageCounter.ToString("0")
        End If

    End Sub
    Public Sub ToolButtonPrint_Click(sender As Object, e As EventArgs) Handles ToolButtonPrint.Click
        ' Moving focus away from the range boxes first makes their Validating handlers clamp the
        ' values before they are parsed.
        Me.PanelPage.Focus()

        ' 印刷・プレビュー系
        MyProjectPrint.PrintPreview = False
        MyProjectPrint.PrintPageF = Integer.Parse(Me.TextPageF.Text)
        MyProjectPrint.PrintPageT = Integer.Parse(Me.TextPageT.Text)

        ' Clickイベントを発生
        Dim printButton As ToolStripItem = CType(sender, ToolStripItem)
        ' Items(0) is the dialog's own print button. OnClick is protected and the item has been
        ' disabled, so it is invoked through reflection, which runs the built-in print action.
        Dim printButtonGrp As ToolStripButton = CType(printButton.GetCurrentParent().Items(0), ToolStripButton)
        printButtonGrp.GetType().InvokeMember("OnClick", _
                                             Reflection.BindingFlags.InvokeMethod Or _
                                             Reflection.BindingFlags.NonPublic Or _
                                             Reflection.BindingFlags.Instance, _
                                             Nothing, _
                                             printButtonGrp, _
                                             New Object() {System.EventArgs.Empty})
    End Sub
    ''' <summary>
    ''' Mono's preview print button (the first) only writes a line to the console; here it prints all
    ''' pages to the printer, as .NET Framework's does.
    ''' </summary>
    Private Sub MonoToolBar_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs)
        ' Only the first toolbar button is handled; the others keep Mono's own behaviour.
        If e.Button IsNot CType(sender, ToolBar).Buttons(0) Then Return
        Me.PrintDocumentProject.PrintController = New Drawing.Printing.StandardPrintController
        ' PrintPreview is still True from BtnPrint_Click, so PrintPage takes its preview branch
        ' and every page is printed; the range boxes are never read.
        Me.PrintDocumentProject.Print()
    End Sub
    Public Sub ToolButton1Page_Click(sender As Object, e As EventArgs) Handles ToolButton1Page.Click

        Me.DisplayPageCount = 1
        ' ズームもとに戻す
        Me.PreviewDialog.PrintPreviewControl.Zoom = 1
        Me.PreviewDialog.PrintPreviewControl.AutoZoom = True

        ' Clickイベントを発生
        Dim page1Button As ToolStripItem = CType(sender, ToolStripItem)
        ' Items(3) is the built-in one-page layout button, fired through reflection because it is
        ' disabled.
        Dim page1ButtonGrp As ToolStripButton = CType(page1Button.GetCurrentParent().Items(3), ToolStripButton)
        page1ButtonGrp.GetType().InvokeMember("OnClick", _
                                             Reflection.BindingFlags.InvokeMethod Or _
                                             Reflection.BindingFlags.NonPublic Or _
                                             Reflection.BindingFlags.Instance, _
                                             Nothing, _
                                             page1ButtonGrp, _
                                             New Object() {System.EventArgs.Empty})
        Me.SetButtonEnabled()

        ' PreviewPageNumberIndex finds the built-in page-number box, which still tracks the
        ' current page even while hidden.
        Dim binding As ToolStripControlHost = CType(page1Button.GetCurrentParent().Items(PreviewPageNumberIndex), ToolStripControlHost)
        Dim NumericPage As NumericUpDown = CType(binding.Control, NumericUpDown)
        Me.ShowPage(CInt(NumericPage.Value))

    End Sub
    Public Sub ToolButton2Page_Click(sender As Object, e As EventArgs) Handles ToolButton2Page.Click
        Me.PanelPage.Focus()

        Me.DisplayPageCount = 2
        ' ズームもとに戻す
        Me.PreviewDialog.PrintPreviewControl.Zoom = 1
        Me.PreviewDialog.PrintPreviewControl.AutoZoom = True

        ' Clickイベントを発生
        Dim page2Button As ToolStripItem = CType(sender, ToolStripItem)
        ' Items(4) is the built-in two-page layout button, fired the same way.
        Dim page2ButtonGrp As ToolStripButton = CType(page2Button.GetCurrentParent().Items(4), ToolStripButton)
        page2ButtonGrp.GetType().InvokeMember("OnClick", _
                                             Reflection.BindingFlags.InvokeMethod Or _
                                             Reflection.BindingFlags.NonPublic Or _
                                             Reflection.BindingFlags.Instance, _
                                             Nothing, _
                                             page2ButtonGrp, _
                                             New Object() {System.EventArgs.Empty})
        Me.SetButtonEnabled()

        Dim binding As ToolStripControlHost = CType(page2Button.GetCurrentParent().Items(PreviewPageNumberIndex), ToolStripControlHost)
        Dim NumericPage As NumericUpDown = CType(binding.Control, NumericUpDown)

        ' 例外処理
        If NumericPage.Value = Me.MyProjectPrint.MyPageCounter Then
            NumericPage.Value -= 1
        End If

        Me.ShowPage(CInt(NumericPage.Value))

    End Sub
    Public Sub ToolButtonZoomI_Click(sender As Object, e As EventArgs) Handles ToolButtonZoomI.Click     ' 拡大
        Me.PanelPage.Focus()

        ' Each click adds 0.2 while below the maximum, so from 1.0 about five clicks reach 2.0,
        ' and SetButtonEnabled then disables the button.
        If Me.PreviewDialog.PrintPreviewControl.Zoom < PreviewZoomMax Then
            Me.PreviewDialog.PrintPreviewControl.Zoom += PreviewZoomVal
        End If
        Me.SetButtonEnabled()

    End Sub
    Public Sub ToolButtonZoomO_Click(sender As Object, e As EventArgs) Handles ToolButtonZoomO.Click     ' 縮小
        Me.PanelPage.Focus()

        ' Mirrors zoom-in: 0.2 is taken off while above 0.5, so from 1.0 about three clicks reach
        ' the floor.
        If Me.PreviewDialog.PrintPreviewControl.Zoom > PreviewZoomMin Then
            Me.PreviewDialog.PrintPreviewControl.Zoom -= PreviewZoomVal
        End If
        Me.SetButtonEnabled()

    End Sub
    Public Sub ToolButtonPrev_Click(sender As Object, e As EventArgs) Handles ToolButtonPrev.Click
        Me.PanelPage.Focus()

        Dim prevButton As ToolStripItem = CType(sender, ToolStripItem)
        Dim binding As ToolStripControlHost = CType(prevButton.GetCurrentParent().Items(PreviewPageNumberIndex), ToolStripControlHost)
        Dim NumericPage As NumericUpDown = CType(binding.Control, NumericUpDown)
        ' Changing the hidden page-number box moves the preview, and it never goes below page 1.
        If NumericPage.Value > 1 Then NumericPage.Value -= 1
        Me.SetButtonEnabled()
        Me.ShowPage(CInt(NumericPage.Value))

    End Sub
    Public Sub ToolButtonNext_Click(sender As Object, e As EventArgs) Handles ToolButtonNext.Click
        Me.PanelPage.Focus()

        Dim nextButton As ToolStripItem = CType(sender, ToolStripItem)
        Dim binding As ToolStripControlHost = CType(nextButton.GetCurrentParent().Items(PreviewPageNumberIndex), ToolStripControlHost)
        Dim NumericPage As NumericUpDown = CType(binding.Control, NumericUpDown)

        ' Never goes past MyPageCounter; in two-page mode SetButtonEnabled disables Next one page
        ' earlier.
        If NumericPage.Value < Me.MyProjectPrint.MyPageCounter Then NumericPage.Value += 1
        Me.SetButtonEnabled()
        Me.ShowPage(CInt(NumericPage.Value))

    End Sub

    Public Sub ToolButtonClose_Click(sender As Object, e As EventArgs) Handles ToolButtonClose.Click
        Me.PanelPage.Focus()

        ' Clickイベントを発生
        Dim closeButton As ToolStripItem = CType(sender, ToolStripItem)
        ' Items(9) is the built-in close button; firing it closes the preview, and BtnPrint_Click
        ' then disposes it.
        Dim closeButtonGrp As ToolStripButton = CType(closeButton.GetCurrentParent().Items(9), ToolStripButton)
        closeButtonGrp.GetType().InvokeMember("OnClick", _
                                             Reflection.BindingFlags.InvokeMethod Or _
                                             Reflection.BindingFlags.NonPublic Or _
                                             Reflection.BindingFlags.Instance, _
                                             Nothing, _
                                             closeButtonGrp, _
                                             New Object() {System.EventArgs.Empty})

    End Sub

    Private Sub ShowPage(ByVal page As Integer)

        ' In two-page mode the label shows a pair unless the page is the last; with 5 pages, page
        ' 3 gives " 3 - 4 / 5 " and page 5 gives " 5 / 5 ".
        If Me.DisplayPageCount = 2 AndAlso page < Me.MyProjectPrint.MyPageCounter Then
            Me.ToolLabelPage.Text = String.Format(" {0} - {1} / {2} ", page, page + 1, Me.MyProjectPrint.MyPageCounter)
        Else
            ' 最終ページ調整
            Me.ToolLabelPage.Text = String.Format(" {0} / {1} ", page, Me.MyProjectPrint.MyPageCounter)
        End If

    End Sub
    ''' <summary>
    ''' Zoom buttons follow the zoom limits. Next needs Value &lt; MyPageCounter - (DisplayPageCount
    ''' - 1): with 5 pages that is below 5 in one-page mode and below 4 in two-page mode.
    ''' </summary>
    Private Sub SetButtonEnabled()

        Me.ToolButtonZoomO.Enabled = Me.PreviewDialog.PrintPreviewControl.Zoom > PreviewZoomMin
        Me.ToolButtonZoomI.Enabled = Me.PreviewDialog.PrintPreviewControl.Zoom < PreviewZoomMax

        Dim toolStrip As ToolStrip = CType(Me.PreviewDialog.Controls(1), ToolStrip)
        Dim binding As ToolStripControlHost = CType(toolStrip.Items(PreviewPageNumberIndex), ToolStripControlHost)
        Dim NumericPage As NumericUpDown = CType(binding.Control, NumericUpDown)
        Me.ToolButtonPrev.Enabled = NumericPage.Value > 1
        Me.ToolButtonNext.Enabled = NumericPage.Value < Me.MyProjectPrint.MyPageCounter - (DisplayPageCount - 1)

    End Sub

    ''' <summary>
    ''' Builds a fixed 62 by 62 toolbar button with its image above the text. The image comes from a
    ''' manifest resource, and a name that is not found yields no stream, so the Bitmap constructor
    ''' throws.
    ''' </summary>
    Private Function GetToolStripButton(ByVal txt As String, ByVal name As String) As ToolStripButton

        Dim assm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly
        Dim ts As New ToolStripButton
        ts.AutoSize = False : ts.AutoToolTip = False
        ts.Size = New Size(62, 62)
        ts.TextImageRelation = TextImageRelation.ImageAboveText
        ts.TextAlign = ContentAlignment.BottomCenter
        ts.Text = txt
        ts.Image = New Bitmap(assm.GetManifestResourceStream(name))
        Return ts

    End Function
    Private Function GetToolStripLabel(ByVal txt As String) As ToolStripLabel

        Dim ts As New ToolStripLabel
        ts.AutoSize = True : ts.AutoToolTip = False
        ' Right alignment puts the page label at the far end of the toolbar, apart from the
        ' buttons.
        ts.Alignment = ToolStripItemAlignment.Right
        ts.Text = txt
        Return ts

    End Function

#End Region

    ' セットすると印刷が開始されます。
    Private Sub PrintDocumentProject_BeginPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocumentProject.BeginPrint

        ' Two radio pairs give four modes: RadioKutai with RadioWaku gives KutaiWaku, RadioKutai
        ' alone gives KutaiKoku, RadioWaku alone gives SekisanWaku, and neither gives SekisanKoku.
        If Me.RadioKutai.Checked Then
            If Me.RadioWaku.Checked Then
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.KutaiWaku
            Else
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.KutaiKoku
            End If
        Else
            If Me.RadioWaku.Checked Then
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.SekisanWaku
            Else
                MyProjectPrint.PrintMode = ProjectPrint.PrintModeType.SekisanKoku
            End If
        End If
        MyProjectPrint.PrintElement = Me.CheckBui.Checked
        ' The project is handed over again on every print, so MyProjectPrint always renders the
        ' instance this form edits.
        MyProjectPrint.PrintProject = MyProject

        MyProjectPrint.BeginPrint()

    End Sub

    ' セットすると印刷が終了されます。
    Private Sub PrintDocumentProject_EndPrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocumentProject.EndPrint

        MyProjectPrint.EndPrint()
        ' The toolbar buttons are only built where the dialog holds a ToolStrip (not on Mono).
        If MyProjectPrint.PrintPreview AndAlso Me.ToolButton1Page IsNot Nothing Then
            Me.ToolButton1Page.PerformClick()
            Me.RadioPrintAll.Checked = True
        End If

    End Sub

    ' 印刷ボタンをクリックした時に発生します。 
    Private Sub PrintDocumentProject_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentProject.PrintPage

        If MyProjectPrint.PrintPreview Then
            MyProjectPrint.PrintPage(sender, e)
        Else
            ' Calls PrintPage until MyPageCounter reaches the page before the start page, then
            ' once more for the page being emitted; the loop ends only if PrintPage advances
            ' MyPageCounter.
            While MyProjectPrint.MyPageCounter < Integer.Parse(Me.TextPageF.Text) - 1
                MyProjectPrint.PrintPage(sender, e)
            End While

            MyProjectPrint.PrintPage(sender, e)
            ' The job stops once the counter reaches the end page. For a range of 3 to 4, with one
            ' page counted per call, the first event runs up to page 3 and the second ends the job
            ' at page 4.
            If MyProjectPrint.MyPageCounter = Integer.Parse(Me.TextPageT.Text) Then
                e.HasMorePages = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' データグリッド初期表示
    ''' </summary>
    Private Sub InitDataGridFloor()

        ' All three columns are read-only, and the name column is shaded green with black text.
        With DgvFloor

            CommonGui.InitGridView(DgvFloor)
            CommonGui.JustGridView(DgvFloor, DISPLAY_FLOOR)
            .Rows.Clear()
            .Columns(ColumnIndexType.名称).ReadOnly = True : .Columns(ColumnIndexType.パス).ReadOnly = True : .Columns(ColumnIndexType.階高).ReadOnly = True
            .Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
            .Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen

        End With

    End Sub
    Private Sub InitDataGridCrude()

        ' Same column setup as the floor grid, so both grids share the same look.
        With DgvCrude

            CommonGui.InitGridView(DgvCrude)
            CommonGui.JustGridView(DgvCrude, DISPLAY_CRUDE)
            .Rows.Clear()
            .Columns(ColumnIndexType.名称).ReadOnly = True : .Columns(ColumnIndexType.パス).ReadOnly = True : .Columns(ColumnIndexType.階高).ReadOnly = True
            .Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
            .Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen

        End With

    End Sub

    ''' <summary>
    ''' プロジェクト表示
    ''' </summary>
    Private Sub LoadProject()

        ' ヘッダー
        LabelProjName.Text = MyProject.ProjectName
        ' Turns every line break into CRLF: CRLF is first reduced to LF, then every LF is
        ' expanded, so "a\nb\r\nc" becomes "a\r\nb\r\nc".
        TextMemo.Text = MyProject.Memo.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)

        ' フロアー
        With DgvFloor
            .Columns(ColumnIndexType.パス).HeaderCell.Value = "ファイル名"
            ' Rows are rebuilt from scratch on each call, which is why the double-click handlers
            ' save and restore the scroll position around it.
            .Rows.Clear()
            For i = 0 To MyProject.FloorList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, i).Value = MyProject.FloorList(i).DataName
                ' The cell shows only the file name, and the tooltip holds the full path;
                ' ErrorText shows an icon when a companion file is missing.
                .Item(ColumnIndexType.パス, i).Value = IO.Path.GetFileName(MyProject.FloorList(i).PathValue)
                .Item(ColumnIndexType.階高, i).Value = MyProject.FloorList(i).HeightValue
                .Item(ColumnIndexType.パス, i).ToolTipText = MyProject.FloorList(i).PathValue
                .Item(ColumnIndexType.パス, i).ErrorText = GetErrorTextFromDataFile(MyProject.FloorList(i).PathValue)

                ' Rows whose PathCheck is True have their path and height drawn in gray.
                .Item(ColumnIndexType.パス, i).Style.ForeColor = If(MyProject.FloorList(i).PathCheck, Color.Gray, Color.Black)
                .Item(ColumnIndexType.階高, i).Style.ForeColor = If(MyProject.FloorList(i).PathCheck, Color.Gray, Color.Black)
            Next
            CommonGui.JustGridView(DgvFloor, DISPLAY_FLOOR)
            .ClearSelection()
        End With

        ' 雑工事
        With DgvCrude
            .Columns(ColumnIndexType.パス).HeaderCell.Value = "ファイル名"
            .Rows.Clear()
            For i = 0 To MyProject.CrudeList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, i).Value = MyProject.CrudeList(i).DataName
                .Item(ColumnIndexType.パス, i).Value = IO.Path.GetFileName(MyProject.CrudeList(i).PathValue)
                ' Miscellaneous-work rows have no height, so that column is left blank.
                .Item(ColumnIndexType.階高, i).Value = String.Empty
                .Item(ColumnIndexType.パス, i).ToolTipText = MyProject.CrudeList(i).PathValue
                .Item(ColumnIndexType.パス, i).ErrorText = GetErrorTextFromDataFile(MyProject.CrudeList(i).PathValue)

                .Item(ColumnIndexType.パス, i).Style.ForeColor = If(MyProject.CrudeList(i).PathCheck, Color.Gray, Color.Black)
                .Item(ColumnIndexType.階高, i).Style.ForeColor = If(MyProject.CrudeList(i).PathCheck, Color.Gray, Color.Black)
            Next
            CommonGui.JustGridView(DgvCrude, DISPLAY_CRUDE)
            .ClearSelection()
        End With

        ' レイアウト
        Me.PanelCrude.Top = Me.PanelFloor.Top + Me.PanelFloor.Height + 3
        Me.PanelCrude.Width = Me.PanelFloor.Width

    End Sub

    ' データファイルをチェック
    Private Function GetErrorTextFromDataFile(ByVal pathName As String) As String

        ' A missing or empty path yields no error text, so rows without data show no icon.
        If Not System.IO.File.Exists(pathName) Then Return String.Empty

        ' 躯体
        pathName = IO.Path.GetDirectoryName(pathName) + "\" + IO.Path.GetFileNameWithoutExtension(pathName) + ".PXAB"
        If Not System.IO.File.Exists(pathName) Then Return "躯体数量データファイルが見つかりません。"
        pathName = IO.Path.GetDirectoryName(pathName) + "\" + IO.Path.GetFileNameWithoutExtension(pathName) + ".PXAS"
        If Not System.IO.File.Exists(pathName) Then Return "積算数量データファイルが見つかりません。"
        pathName = IO.Path.GetDirectoryName(pathName) + "\" + IO.Path.GetFileNameWithoutExtension(pathName) + ".jpg"
        If Not System.IO.File.Exists(pathName) Then Return "スクリーンショットが見つかりません。"

        Return String.Empty

    End Function
    Private Function IsErrorExeFile() As Boolean

        ' Shows the configured path and a prompt to check settings, then returns True so the
        ' caller abandons the launch.
        If Not System.IO.File.Exists(MyProjectSetting.PfeExePath) Then
            MessageDialog.Show( _
                    {MyProjectSetting.PfeExePath, _
                     "ひらいだしくんのアプリケーションが見つかりません。", _
                     "設定を確認して再実行してください。"}, _
                    "ひらいだしくんの起動", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, _
                    MessageBoxDefaultButton.Button1)
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Bit masks for the Status word of PRINTER_INFO_2; several can be set at once, so each one is
    ''' tested with And.
    ''' </summary>
    Public Const PRINTER_STATUS_BUSY As Integer = &H200 '/* Printer is busy */
    Public Const PRINTER_STATUS_DOOR_OPEN As Integer = &H400000 '/* The printer door is open */
    Public Const PRINTER_STATUS_ERROR As Integer = &H2 '/* Printer is in an error state */
    Public Const PRINTER_STATUS_INITIALIZING As Integer = &H8000 '/* Printer is initializing */
    Public Const PRINTER_STATUS_IO_ACTIVE As Integer = &H100 '/* The printer is in an active input/output state */
    Public Const PRINTER_STATUS_MANUAL_FEED As Integer = &H20 '/* The printer is in a manual feed state */
    Public Const PRINTER_STATUS_NO_TONER As Integer = &H40000 '/* Printer cannot print because the toner cartridge is missing */
    Public Const PRINTER_STATUS_NOT_AVAILABLE As Integer = &H1000 '/* Printer is not available to print */
    Public Const PRINTER_STATUS_OFFLINE As Integer = &H80 '/* Printer is offline */
    Public Const PRINTER_STATUS_OUT_OF_MEMORY As Integer = &H200000 '/* Printer cannot print because the printer is out of memory */
    Public Const PRINTER_STATUS_OUTPUT_BIN_FULL As Integer = &H800 '/* Printer output bin is full */
    Public Const PRINTER_STATUS_PAGE_PUNT As Integer = &H80000 '/* Printer cannot print the current page */
    Public Const PRINTER_STATUS_PAPER_JAM As Integer = &H8 '/* Paper is jammed in the printer */
    Public Const PRINTER_STATUS_PAPER_OUT As Integer = &H10 '/* The printer is out of paper */
    Public Const PRINTER_STATUS_PAPER_PROBLEM As Integer = &H40 '/* The printer has a paper problem */
    Public Const PRINTER_STATUS_PAUSED As Integer = &H1 '/* Printer is paused */
    Public Const PRINTER_STATUS_PENDING_DELETION As Integer = &H4 '/* Printer is pending deletion */
    Public Const PRINTER_STATUS_PRINTING As Integer = &H400 '/* Printer is printing */
    Public Const PRINTER_STATUS_PROCESSING As Integer = &H4000 '/* Printer is processing a print job */
    Public Const PRINTER_STATUS_TONER_LOW As Integer = &H20000 '/* Toner level is low */
    Public Const PRINTER_STATUS_USER_INTERVENTION As Integer = &H100000 '/* Printer has an error that requires the user to do something */
    Public Const PRINTER_STATUS_WAITING As Integer = &H2000 '/* Printer is waiting */
    Public Const PRINTER_STATUS_WARMING_UP As Integer = &H10000 '/* Printer is warming up */

    ''' <summary>
    ''' Bit masks for a print job's status word, combined and tested the same way.
    ''' </summary>
    Public Const JOB_STATUS_PAUSED As Integer = &H1 '/* The document is paused. */
    Public Const JOB_STATUS_ERROR As Integer = &H2 '/* An error occurred while the document was printing. */
    Public Const JOB_STATUS_DELETING As Integer = &H4 '/* The document is being deleted. */
    Public Const JOB_STATUS_SPOOLING As Integer = &H8 '/* The document is being spooled to disk. */
    Public Const JOB_STATUS_PRINTING As Integer = &H10 '/* The document is being printed. */
    Public Const JOB_STATUS_OFFLINE As Integer = &H20 '/* The printer is offline. */
    Public Const JOB_STATUS_PAPEROUT As Integer = &H40 '/* The printer is out of paper. */
    Public Const JOB_STATUS_PRINTED As Integer = &H80 '/* The document has been printed. */
    Public Const JOB_STATUS_DELETED As Integer = &H100 '/* The document was deleted. */
    Public Const JOB_STATUS_BLOCKED_DEVQ As Integer = &H200 '/* The queue is not servicing the job, and, as a result, all documents are being blocked. */
    Public Const JOB_STATUS_USER_INTERVENTION As Integer = &H400 '/* An error occurred that requires end-user intervention. This error typically involves an out-of-paper condition. */
    Public Const JOB_STATUS_RESTART As Integer = &H800 '/* The job has been restarted. */

    ''' <summary>
    ''' Sequential layout maps the fields onto the native record in declaration order, so the order
    ''' must not change; CharSet.Auto marshals the strings as Unicode on Windows.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, charset:=CharSet.Auto)> _
    Public Structure PRINTER_INFO_2
        Public pServerName As String
        Public pPrinterName As String
        Public pShareName As String
        Public pPortName As String
        Public pDriverName As String
        Public pComment As String
        Public pLocation As String
        Public pDevMode As IntPtr
        Public pSepFile As String
        Public pPrintProcessor As String
        Public pDatatype As String
        Public pParameters As String
        Public pSecurityDescriptor As IntPtr
        Public Attributes As UInteger
        Public Priority As UInteger
        Public DefaultPriority As UInteger
        Public StartTime As UInteger
        Public UntilTime As UInteger
        Public Status As UInteger
        Public cJobs As UInteger
        Public AveragePPM As UInteger
    End Structure


    <Runtime.InteropServices.DllImport("winspool.drv", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function OpenPrinter(pPrinterName As String, ByRef hPrinter As IntPtr, pDefault As IntPtr) As Boolean
    End Function

    <Runtime.InteropServices.DllImport("winspool.drv", SetLastError:=True)> _
    Private Shared Function ClosePrinter(hPrinter As IntPtr) As Boolean
    End Function


    <Runtime.InteropServices.DllImport("winspool.drv", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function GetPrinter(hPrinter As IntPtr, dwLevel As Integer, pPrinter As IntPtr, cbBuf As Integer, ByRef pcbNeeded As Integer) As Boolean
        '[in]           HANDLE  hPrinter,   
        'プリンタオブジェクトのハンドル（OpenPrinterから取得可能）  
        '[in]            DWORD   Level,   
        '構造体のレベル　0～9までの値を取る(それぞれ返される構造体が異なる)  
        '[out]         LPBYTE  pPrinter,   
        '標準では実行結果の出力先となる構造体、呼び出し手は、構造体のサイズ分のバイト数のメモリを領域を確保し、そのポインタを引き渡す   
        '[in]            DWORD   cbBuf,   
        '呼出し手が確保したメモリ領域の大きさ   
        '[out]        LPDWORD pcbNeeded   
        '実際に出力した構造体のサイズ、またはcbBufの値が小さすぎる場合の必要なメモリ  
    End Function

    ''' <summary>
    ''' Opens a handle to the named printer and reads its level-2 record in two calls: the first
    ''' only reports the size needed, and the second fills a buffer of that size. The Finally block
    ''' closes the handle and frees the buffer, even on failure.
    ''' </summary>
    Public Shared Function GetPrinterInfo(ByVal printerName As String) As PRINTER_INFO_2

        ' プリンタハンドルを取得
        Dim hPrinter As IntPtr
        If Not OpenPrinter(printerName, hPrinter, IntPtr.Zero) Then
            Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error)
        End If
        Dim lPrinterInfo As IntPtr = IntPtr.Zero
        Try
            Dim pcbNeeded As Integer
            '先に１回目のコールでPRINTERINFOのポインタを得る
            GetPrinter(hPrinter, 2, IntPtr.Zero, 0, pcbNeeded)
            ' A size of zero means the first call failed outright, so allocating and calling again
            ' would be pointless.
            If pcbNeeded <= 0 Then
                Throw New Exception("GetPrinter() Error")
            End If
            lPrinterInfo = Marshal.AllocHGlobal(pcbNeeded)
            Dim pcbSizeOfReal As Integer
            '２回目のコールで実際のPRINTER_INFO_2を得る。
            If Not GetPrinter(hPrinter, 2, lPrinterInfo, pcbNeeded, pcbSizeOfReal) Then
                Throw New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error)
            End If
            'dwLevelを元にPRINTER_INFO_2にマーシャユニングする。
            Return CType(Marshal.PtrToStructure(lPrinterInfo, GetType(PRINTER_INFO_2)), PRINTER_INFO_2)
        Finally
            ClosePrinter(hPrinter)
            ' FreeHGlobal does nothing with IntPtr.Zero, so this is also correct when an exception
            ' came before the allocation.
            Marshal.FreeHGlobal(lPrinterInfo)
        End Try
    End Function


End Class
