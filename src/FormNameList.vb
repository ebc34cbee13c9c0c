''' <summary>
''' Lets the user reorder three string lists held by a Project (ShuNameList, KouNameList and
''' BuiNameList), each shown as a one-column DataGridView with its own pair of up/down buttons. The
''' constructor stores the project, and the Load event copies each list into its grid. The shared
''' up/down handlers swap the current cell's value with its neighbour's, and CurrentCellChanged
''' enables the buttons only where a neighbour exists. The project lists change only when the user
''' saves: SaveNameList writes the grid order back by position and the form closes with OK; Cancel
''' closes without touching the project.
''' </summary>
Public Class FormNameList

    '１ページに表示する枠数
    Private Const DISPLAY_NAMELIST As Integer = 15

    'プロジェクト情報　※フォームクラスを持つクラスで設定する！
    Private TargetProject As Project
    ''' <summary>
    ''' Returns the project given to the constructor, whose lists SaveNameList writes into.
    ''' </summary>
    Public ReadOnly Property ProjectValue() As Project
        Get
            Return TargetProject
        End Get
    End Property

    '▽---------------------------- コンストラクタ ------------------------------------▽
    Public Sub New(myProject As Project)

        ' Stored before InitializeComponent so the project is already set when the Load event
        ' reads its lists.
        TargetProject = myProject

        InitializeComponent()

    End Sub
    '△---------------------------- コンストラクタ ------------------------------------△

    '▽---------------------------- ロード ----------------------------------------------▽
    Private Sub FormNameList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ウィンドウの初期位置設定
        Call CommonGui.SetWindowLocation(Me)

        '枠名リスト読み込み
        Call LoadNameList()

    End Sub
    '△---------------------------- ロード ----------------------------------------------△

    '▽---------------------------- リサイズ --------------------------------------------▽
    Private Sub PanelShuName1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles PanelShuName1.Resize

        '上へ、下ボタン位置追従
        PanelShuName2.Location = New Point(Me.PanelShuName1.Left, Me.PanelShuName1.Top + Me.PanelShuName1.Height + 2)
        ' Keeps the button panel 2 px under the grid panel and the same width. Each button gets
        ' half the width by integer division, so a width of 201 gives two 100 px buttons.
        PanelShuName2.Width = Me.PanelShuName1.Width
        BtnShuU.Width = PanelShuName1.Width \ 2
        BtnShuD.Width = PanelShuName1.Width \ 2

    End Sub

    Private Sub PanelKouName1_Resize(sender As Object, e As EventArgs) Handles PanelKouName1.Resize

        '上へ、下ボタン位置追従
        PanelKouName2.Location = New Point(Me.PanelKouName1.Left, Me.PanelKouName1.Top + Me.PanelKouName1.Height + 2)
        ' Same layout rule as the Shu panel, applied to the Kou grid and its buttons.
        PanelKouName2.Width = Me.PanelKouName1.Width
        BtnKouU.Width = PanelKouName1.Width \ 2
        BtnKouD.Width = PanelKouName1.Width \ 2

    End Sub

    Private Sub PanelBuiName1_Resize(sender As Object, e As EventArgs) Handles PanelBuiName1.Resize

        '上へ、下ボタン位置追従
        PanelBuiName2.Location = New Point(Me.PanelBuiName1.Left, Me.PanelBuiName1.Top + Me.PanelBuiName1.Height + 2)
        ' Same layout rule as the Shu panel, applied to the Bui grid and its buttons.
        PanelBuiName2.Width = Me.PanelBuiName1.Width
        BtnBuiU.Width = PanelBuiName1.Width \ 2
        BtnBuiD.Width = PanelBuiName1.Width \ 2

    End Sub
    '△---------------------------- リサイズ --------------------------------------------△

    '▽---------------------------- カレント変更 ----------------------------------------▽
    Private Sub DgvShuName_CurrentCellChanged(sender As Object, e As EventArgs) Handles DgvShuName.CurrentCellChanged

        With CType(sender, DataGridView)
            ' CurrentCell is Nothing while LoadNameList resets it or when a grid has no rows; the
            ' buttons then keep their previous state.
            If Not IsNothing(.CurrentCell) Then
                ' These enables are what stop the click handlers from reading row -1 or row
                ' Rows.Count. With 15 rows, row 0 disables up, row 14 disables down, and a single
                ' row disables both.
                BtnShuU.Enabled = .CurrentCell.RowIndex > 0
                BtnShuD.Enabled = .CurrentCell.RowIndex < (.Rows.Count - 1)
            End If
        End With

    End Sub

    Private Sub DgvKouName_CurrentCellChanged(sender As Object, e As EventArgs) Handles DgvKouName.CurrentCellChanged

        With CType(sender, DataGridView)
            If Not IsNothing(.CurrentCell) Then
                BtnKouU.Enabled = .CurrentCell.RowIndex > 0
                BtnKouD.Enabled = .CurrentCell.RowIndex < (.Rows.Count - 1)
            End If
        End With

    End Sub

    Private Sub DgvBuiName_CurrentCellChanged(sender As Object, e As EventArgs) Handles DgvBuiName.CurrentCellChanged

        With CType(sender, DataGridView)
            If Not IsNothing(.CurrentCell) Then
                BtnBuiU.Enabled = .CurrentCell.RowIndex > 0
                BtnBuiD.Enabled = .CurrentCell.RowIndex < (.Rows.Count - 1)
            End If
        End With

    End Sub
    '△---------------------------- カレント変更 ----------------------------------------△

    '▽---------------------------- 上下ボタン ------------------------------------------▽
    '上へ
    Private Sub BtnShuU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShuU.Click, BtnKouU.Click, BtnBuiU.Click

        Dim btn As Button = CType(sender, Button)
        Dim dgv As DataGridView = Nothing
        ' One handler serves all three up buttons, so the grid is picked by which button raised
        ' the event.
        Select Case True
            Case btn Is BtnShuU : dgv = DgvShuName
            Case btn Is BtnKouU : dgv = DgvKouName
            Case btn Is BtnBuiU : dgv = DgvBuiName
        End Select
        ' The original value is kept because the next line overwrites it. With rows A,B and row 1
        ' current, row 1 becomes A, the selection moves to row 0, and row 0 becomes B, giving B,A
        ' with the selection still on the moved item.
        Dim currentCellValue As Object = dgv.CurrentCell.Value

        '上にある値を自分にセット
        dgv.CurrentCell.Value = dgv(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex - 1).Value

        '自分を[１つ上の行]にセットし、選択する
        dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex - 1)

        '元々入っていた値を自分にセットする
        dgv.CurrentCell.Value = currentCellValue

    End Sub

    '下へ
    Private Sub BtnShuD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShuD.Click, BtnKouD.Click, BtnBuiD.Click

        ' Mirror of the up handler using row + 1. The down button is disabled on the last row, so
        ' the row below always exists here.
        Dim btn As Button = CType(sender, Button)
        Dim dgv As DataGridView = Nothing
        Select Case True
            Case btn Is BtnShuD : dgv = DgvShuName
            Case btn Is BtnKouD : dgv = DgvKouName
            Case btn Is BtnBuiD : dgv = DgvBuiName
        End Select
        Dim currentCellValue As Object = dgv.CurrentCell.Value

        '下にある値を自分にセット
        dgv.CurrentCell.Value = dgv(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex + 1).Value

        '自分を[１つ下の行]にセットし、選択する
        dgv.CurrentCell = dgv(dgv.CurrentCell.ColumnIndex, dgv.CurrentCell.RowIndex + 1)

        '元々入っていた値を自分にセットする
        dgv.CurrentCell.Value = currentCellValue

    End Sub
    '△---------------------------- 上下ボタン ------------------------------------------△

    '▽---------------------------- 設定する／キャンセル --------------------------------▽
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click

        '枠名リスト設定
        Call SaveNameList()

        '終了
        Me.DialogResult = DialogResult.OK
        ' OK tells the caller of ShowDialog that the project lists were updated.
        Me.Close()

    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click

        '何もしない
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        ' SaveNameList is not called, so any reordering in the grids is discarded and the project
        ' lists stay as they were.
        Me.Close()

    End Sub
    '△---------------------------- 設定する／キャンセル --------------------------------△

    '▽---------------------------- 枠名リスト 読込 -------------------------------------▽
    Private Sub LoadNameList()

        '枠種
        With Me.DgvShuName
            'DGV初期化
            Call CommonGui.InitGridView(DgvShuName)

            '明細クリア
            .Rows.Clear()

            '列ヘッダーを中央寄せ
            .Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '枠種リスト読み込み
            For Each s As String In Me.TargetProject.ShuNameList
                ' One row per list entry, in list order. Row i therefore matches list index i,
                ' which SaveNameList depends on.
                .Rows.Add(New Object() {s})
            Next

            'カレントセルのリセット
            .CurrentCell = Nothing
            ' Clearing the current cell first makes this a change from no cell, so
            ' CurrentCellChanged sets the buttons for the new rows. An empty list leaves
            ' FirstDisplayedCell as Nothing.
            .CurrentCell = .FirstDisplayedCell

            'ページング ページ設定
            Call CommonGui.JustGridView(DgvShuName, DISPLAY_NAMELIST)

        End With

        '工区
        With Me.DgvKouName
            'DGV初期化
            Call CommonGui.InitGridView(DgvKouName)

            '明細クリア
            .Rows.Clear()

            '列ヘッダーを中央寄せ
            .Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '工区リスト読み込み
            For Each s As String In Me.TargetProject.KouNameList
                ' Same row-per-entry filling as the Shu grid, keeping row i matched to KouNameList
                ' index i.
                .Rows.Add(New Object() {s})
            Next

            'カレントセルのリセット
            .CurrentCell = Nothing
            ' Same reset as for the Shu grid, so the Kou buttons reflect the newly loaded rows.
            .CurrentCell = .FirstDisplayedCell

            'ページング ページ設定
            Call CommonGui.JustGridView(DgvKouName, DISPLAY_NAMELIST)

        End With

        '部位
        With Me.DgvBuiName
            'DGV初期化
            Call CommonGui.InitGridView(DgvBuiName)

            '明細クリア
            .Rows.Clear()

            '列ヘッダーを中央寄せ
            .Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            '部位リスト読み込み
            For Each s As String In Me.TargetProject.BuiNameList
                ' Same row-per-entry filling as the Shu grid, keeping row i matched to BuiNameList
                ' index i.
                .Rows.Add(New Object() {s})
            Next

            'カレントセルのリセット
            .CurrentCell = Nothing
            ' Same reset as for the Shu grid, so the Bui buttons reflect the newly loaded rows.
            .CurrentCell = .FirstDisplayedCell

            'ページング ページ設定
            Call CommonGui.JustGridView(DgvBuiName, DISPLAY_NAMELIST)

        End With

    End Sub
    '△---------------------------- 枠名リスト 読込 -------------------------------------△

    '▽---------------------------- 枠名リスト 設定 -------------------------------------▽
    Private Sub SaveNameList()

        '枠種
        Dim sdgv As DataGridView = Me.DgvShuName
        ' Writes by position into the existing list without resizing it. This relies on the grid
        ' having exactly the rows loaded from that list, so grid order becomes list order.
        For i As Integer = 0 To sdgv.Rows.Count - 1
            Me.TargetProject.ShuNameList(i) = CStr(sdgv.Item(0, i).Value)
        Next

        '工区
        sdgv = Me.DgvKouName
        ' Same positional write-back for the Kou list.
        For i As Integer = 0 To sdgv.Rows.Count - 1
            Me.TargetProject.KouNameList(i) = CStr(sdgv.Item(0, i).Value)
        Next

        '部位
        sdgv = Me.DgvBuiName
        ' Same positional write-back for the Bui list.
        For i As Integer = 0 To sdgv.Rows.Count - 1
            Me.TargetProject.BuiNameList(i) = CStr(sdgv.Item(0, i).Value)
        Next

    End Sub
    '△---------------------------- 枠名リスト 設定 -------------------------------------△

End Class
