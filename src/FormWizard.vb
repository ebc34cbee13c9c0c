' A four-page tabbed wizard for creating or editing one Project. Page 1 takes the project and 元請
' names, page 2 the PH, above-ground and basement floor counts plus GL1FL, page 3 a data-file path
' per floor and for 雑工事, and page 4 a height per floor. LoadProject fills the controls from
' MyProject. Leaving page 1 copies the name into the later pages' labels, and leaving page 2
' rebuilds the rows of all three grids from the counts. BtnOK calls SaveProject, which writes
' everything back into the same Project object exposed by ProjectValue. Within each grid, a ticked
' 同下 box makes a row take the path or height of the row beneath it.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Public Class FormWizard
    '------------------------------------------------------------------------------------------
    Private Const DISPLAY_FLOOR As Integer = 10
    Private Const DISPLAY_CRUDE As Integer = 1
    ''' <summary>
    ''' Registry key under the current user where SelectPxaFile reads and stores the last chosen
    ''' data file in the value "Path".
    ''' </summary>
    Private ReadOnly RegistryKeyPxaFile As String = "HKEY_CURRENT_USER\Software\Evdera\ひらいだしくん Manager\PxaFile"
    '------------------------------------------------------------------------------------------
    Private Enum TabIndexType As Integer
        Step1 = 0
        Step2 = 1
        Step3 = 2
        Step4 = 3
    End Enum
    '------------------------------------------------------------------------------------------
    Private Enum ColumnIndexType As Integer
        名称 = 0
        同下 = 1
        パス = 2
        参照 = 3

        階高 = 2
    End Enum
    '------------------------------------------------------------------------------------------
    Public Delegate Sub SetCurrentCellCallback(ByVal dgv As DataGridView)
    '------------------------------------------------------------------------------------------
    Private IsShown As Boolean = False
    ''' <summary>
    ''' Every saved project, loaded in the constructors. It is used only by IsErrorStep1 to reject
    ''' duplicate names.
    ''' </summary>
    Private MyProjectCollection As ProjectCollection
    ''' <summary>
    ''' Edited in place. SaveProject clears and refills its lists, and the caller reads it back
    ''' through ProjectValue.
    ''' </summary>
    Private MyProject As Project          'プロジェクト情報
    ''' <summary>
    ''' The name the project had when the wizard opened. IsErrorStep1 uses it so that an edited
    ''' project is not flagged as a duplicate of itself.
    ''' </summary>
    Private MyProjectName As String

    '------------------------------------------------------------------------------------------
    Public ReadOnly Property ProjectValue() As Project
        Get
            ' Returns the same reference passed to the constructor, so after OK it carries the
            ' values written by SaveProject.
            Return Me.MyProject
        End Get
    End Property
    '------------------------------------------------------------------------------------------
    'メソッド名  ：New
    '機能        ：コンストラクタ(新規作成モード)
    '返り値      ：None
    '引数        ：[in]      myprojectinfo  プロジェクト情報
    '備考        ：
    '------------------------------------------------------------------------------------------
    Public Sub New(ByVal myProject As Project)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.MyProjectCollection = ProjectIO.LoadProject()
        ' Only fields are set here; the controls are not filled until the Load event runs
        ' LoadProject.
        Me.MyProject = myProject
        Me.MyProjectName = myProject.ProjectName

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        InitializeComponent()
        Me.Text = "プロジェクト情報＜新規作成＞"
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：New
    '機能        ：コンストラクタ(修正モード)
    '返り値      ：None
    '引数        ：[in]      myprojectinfo  プロジェクト情報
    '            ：[in]      modify         更新モード
    '備考        ：
    '------------------------------------------------------------------------------------------
    Sub New(ByVal myProject As Project, ByVal modify As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.MyProjectCollection = ProjectIO.LoadProject()
        ' Same setup as the single-argument constructor; only the window title depends on modify.
        Me.MyProject = myProject
        Me.MyProjectName = myProject.ProjectName

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        InitializeComponent()
        ' modify = True shows the edit title; otherwise the new-project title is used, as in the
        ' other constructor.
        If (modify) Then
            Me.Text = "プロジェクト情報"        '修正モード
        Else
            Me.Text = "プロジェクト情報＜新規作成＞"
        End If
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：PrjWizard_Load
    '機能        ：フォームロード
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub PrjWizard_Load(sender As Object, e As EventArgs) _
                              Handles MyBase.Load

        ' SetWindowLocation and ClearControlsContents are called before anything is loaded, so the
        ' contents set by LoadProject are not wiped afterwards.
        CommonGui.SetWindowLocation(Me)
        CommonGui.ClearControlsContents(Me.Controls)
        Me.LabelMessage.Text = Nothing

        ' Stops the form itself from taking focus, so focus goes to its child controls.
        Me.SetStyle(ControlStyles.Selectable, False)
        ' Owner drawing hands tab header painting to TabProject_DrawItem.
        Me.TabProject.DrawMode = TabDrawMode.OwnerDrawFixed

        ' The grids are initialised first because each Init method clears its rows, which
        ' LoadProject then refills.
        Me.InitDataGridFloor()
        Me.InitDataGridCrude()
        Me.InitDataGridHeight()

        ' Fills all pages from MyProject; SetGridView has not yet run at this point.
        Me.LoadProject()

        ' Going to page 2 and back fires Deselected for page 1, which copies the name into the
        ' labels, and then for page 2, which runs SetGridView on the three grids. IsShown is still
        ' False, so Deselecting does not validate. SelectedIndexChanged also sets the buttons for
        ' page 1.
        Me.TabProject.SelectedIndex = 1
        Me.TabProject.SelectedIndex = 0
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：PrjWizard_Shown
    '機能        ：フォームシェーン直後
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub PrjWizard_Shown(sender As Object, e As EventArgs) _
                               Handles MyBase.Shown

        ' From now on TabProject_Deselecting runs the page checks; during Load it was skipped.
        Me.IsShown = True
        ' Moves focus to the first selectable control after the tab control, wrapping if needed.
        Me.SelectNextControl(Me.TabProject, True, True, True, True)
    End Sub

    '------------------------------------------------------------------------------------------
    'メソッド名  ：BtnBack_Click
    '機能        ：戻るボタンクリック
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub BtnBack_Click(sender As Object, e As EventArgs) _
                              Handles BtnBack.Click
        ' Changing SelectedIndex raises Deselecting, which can cancel the move and leave the page
        ' unchanged.
        If (Me.TabProject.SelectedIndex > 0) Then
            Me.TabProject.SelectedIndex -= 1
        End If
    End Sub

    '------------------------------------------------------------------------------------------
    'メソッド名  ：BtnNext_Click
    '機能        ：進むボタンクリック
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub BtnNext_Click(sender As Object, e As EventArgs) _
                              Handles BtnNext.Click
        ' Stops at the last page. Deselecting may still veto the move when the current page fails
        ' its check.
        If (Me.TabProject.SelectedIndex < (Me.TabProject.TabCount - 1)) Then
            Me.TabProject.SelectedIndex += 1
        End If
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：BtnOK_Click
    '機能        ：OKボタンクリック
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) _
                            Handles BtnOK.Click
        ' IsErrorStep4 returns False, so this check never blocks the save.
        If (IsErrorStep4()) Then
            Return
        End If

        ' Values are written into MyProject before DialogResult is set. Cancel skips this step,
        ' and LoadProject only reads from MyProject.
        Me.SaveProject()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：BtnCancel_Click
    '機能        ：キャンセルボタンクリック
    '返り値      ：None
    '引数        ：[in]      sender         起動元
    '            ：[in]      e              イベントリスト
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) _
                                Handles BtnCancel.Click
        ' Closes without calling SaveProject, so MyProject keeps the values it came in with.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Paints each tab header. The selected tab gets a lavender background starting 4 px in from
    ''' the left and red text centred in the full bounds. Other tabs get a white background and gray
    ''' text, centred in bounds moved 6 px down.
    ''' </summary>
    Private Sub TabProject_DrawItem(sender As Object, e As DrawItemEventArgs) _
                                    Handles TabProject.DrawItem
        Dim tbTab As TabControl = CType(sender, TabControl)
        Dim sText As String = tbTab.TabPages(e.Index).Text
        Dim rectText As Drawing.RectangleF
        Dim rectBg As Drawing.RectangleF
        Dim brushText As Drawing.Brush
        Dim brushBg As Drawing.Brush
        If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
            rectBg = New Drawing.RectangleF(e.Bounds.Left + 4, e.Bounds.Top + 0, e.Bounds.Width - 4, e.Bounds.Height - 0)
            rectText = New Drawing.RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 0, e.Bounds.Width - 0, e.Bounds.Height - 0)
            brushText = Drawing.Brushes.Red
            brushBg = Drawing.Brushes.Lavender
        Else
            rectBg = New Drawing.RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 0, e.Bounds.Width - 0, e.Bounds.Height - 0)
            rectText = New Drawing.RectangleF(e.Bounds.Left + 0, e.Bounds.Top + 6, e.Bounds.Width - 0, e.Bounds.Height - 6)
            brushText = Drawing.Brushes.Gray
            brushBg = Drawing.Brushes.White
        End If

        ' Both alignments are centred, so the text is centred horizontally and vertically inside
        ' rectText.
        Dim stringFormat As New Drawing.StringFormat()
        stringFormat.Alignment = StringAlignment.Center
        stringFormat.LineAlignment = StringAlignment.Center
        e.Graphics.FillRectangle(brushBg, rectBg)
        e.Graphics.DrawString(sText,
                                e.Font,
                                brushText,
                                rectText,
                                stringFormat)
    End Sub

    ''' <summary>
    ''' Cancels leaving a page when its check reports an error. Only IsErrorStep1 can report one;
    ''' the other checks return False.
    ''' </summary>
    Private Sub TabProject_Deselecting(sender As Object, e As TabControlCancelEventArgs) _
                                       Handles TabProject.Deselecting
        ' Before Shown, the page switches made by Load must not be vetoed or produce messages.
        If (Not Me.IsShown) Then
            Return
        End If

        Select Case (e.TabPageIndex)
            Case TabIndexType.Step1
                e.Cancel = Me.IsErrorStep1()
            Case TabIndexType.Step2
                e.Cancel = Me.IsErrorStep2()
            Case TabIndexType.Step3
                e.Cancel = Me.IsErrorStep3()
            Case TabIndexType.Step4
                e.Cancel = Me.IsErrorStep4()
        End Select
    End Sub

    ''' <summary>
    ''' Acts after a page has been left. Leaving page 1 copies the project name into the labels of
    ''' pages 2 to 4. Leaving page 2 rebuilds the three grids from the counts just entered.
    ''' </summary>
    Private Sub TabProject_Deselected(sender As Object, e As TabControlEventArgs) _
                                      Handles TabProject.Deselected
        Select Case (e.TabPageIndex)
            Case TabIndexType.Step1
                Me.LabelData21.Text = Me.TextData11.Text
                Me.LabelData31.Text = Me.TextData11.Text
                Me.LabelData41.Text = Me.TextData11.Text

            Case TabIndexType.Step2
                ' Rows whose names still exist are kept by InsertFloor, so paths and heights
                ' already entered survive when the counts change.
                Me.SetGridView(Me.DgvFloor)
                Me.SetGridView(Me.DgvCrude)
                Me.SetGridView(Me.DgvHeight)

            Case TabIndexType.Step3
            Case TabIndexType.Step4
        End Select
    End Sub

    ''' <summary>
    ''' Back is hidden on page 1, Next is hidden on page 4, and OK is shown only on page 4.
    ''' </summary>
    Private Sub TabProject_SelectedIndexChanged(sender As Object, e As EventArgs) _
                                                Handles TabProject.SelectedIndexChanged
        Dim tb As TabControl = CType(sender, TabControl)
        ' Focus moves into the newly shown page, to the first selectable control after the tab
        ' control.
        Me.SelectNextControl(tb, True, True, True, True)
        Me.BtnBack.Visible = (tb.SelectedIndex > TabIndexType.Step1)
        Me.BtnNext.Visible = (tb.SelectedIndex < TabIndexType.Step4)
        Me.BtnOK.Visible = (tb.SelectedIndex = TabIndexType.Step4)
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub TextData11_TextChanged(sender As Object, e As EventArgs) _
                                       Handles TextData11.TextChanged, TextData12.TextChanged
        ' The name box is checked on each keystroke, so the message label and the Next/OK buttons
        ' follow the text as it is typed. TextData12 has no check.
        Dim tb As ExTextBox = CType(sender, ExTextBox)

        Select Case (tb.Name)
            Case "TextData11"
                Me.IsErrorStep1()
            Case "TextData12"
        End Select
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub TextData22_TextChanged(sender As Object, e As EventArgs) _
                                       Handles TextData22.TextChanged, _
                                               TextData23.TextChanged, _
                                               TextData24.TextChanged, _
                                               TextData25.TextChanged
        Dim tb As ExTextBox = CType(sender, ExTextBox)
        ' Val takes the leading number and yields 0 for none, and "0" rounds it to a whole number.
        ' For example, "12abc" becomes "12" and "" becomes "0". This keeps the Integer.Parse calls
        ' in SetGridView and SaveProject working on digits.
        tb.Text = Val(tb.Text).ToString("0")
        ' Replacing Text moves the caret to the start, so it is put back at the end to let typing
        ' continue.
        tb.SelectionStart = tb.Text.Length
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub TextData22_KeyDown(sender As Object, e As KeyEventArgs) _
                                   Handles TextData22.KeyDown, _
                                           TextData23.KeyDown, _
                                           TextData24.KeyDown, _
                                           TextData25.KeyDown
        ' Home is marked handled for the four count boxes.
        Select Case (e.KeyCode)
            Case Keys.Home
                e.Handled = True
        End Select

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub TextData22_KeyPress(sender As Object, e As KeyPressEventArgs) _
                                    Handles TextData22.KeyPress, _
                                            TextData23.KeyPress, _
                                            TextData24.KeyPress, _
                                            TextData25.KeyPress
        ' Only Backspace and the digits 0 to 9 get through, so minus signs and decimal points
        ' cannot be typed into the counts.
        Select Case (e.KeyChar)
            Case ChrW(Keys.Back)
            Case "0"c To "9"c
            Case Else
                '入力キャンセルするなら
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Shared by the floor and crude grids. Entering without Shift selects the first cell, and
    ''' entering with Shift (as from Shift+Tab) selects the last one. Column 0 is read-only, so
    ''' CurrentCellChanged then moves the selection on to the first editable cell.
    ''' </summary>
    Private Sub DgvFloor_Enter(sender As Object, e As EventArgs) _
                               Handles DgvFloor.Enter, DgvCrude.Enter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Mono raises Enter again when the grid's own editing control takes focus; .NET Framework does not.
        If dgv.EditingControl IsNot Nothing Then Return

        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.CurrentCell = dgv.Item(0, 0)
            dgv.CurrentCell.Selected = True
        Else
            ' The last cell of the last row is in the 参照 column. If that cell is locked,
            ' SetCurrentCell walks backwards from it.
            dgv.CurrentCell = dgv.Item(dgv.ColumnCount - 1, dgv.RowCount - 1)
            dgv.CurrentCell.Selected = True
        End If


    End Sub

    ''' <summary>
    ''' Clears the selection on leaving, so no highlight remains in a grid without focus.
    ''' </summary>
    Private Sub DgvFloor_Leave(sender As Object, e As EventArgs) _
                               Handles DgvFloor.Leave, DgvCrude.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.ClearSelection()

    End Sub

    ''' <summary>
    ''' Editing starts as soon as an editable cell is entered. BeginEdit(True) selects the cell's
    ''' whole content, so typing replaces it.
    ''' </summary>
    Private Sub DgvFloor_CellEnter(sender As Object, e As DataGridViewCellEventArgs) _
                                   Handles DgvFloor.CellEnter, DgvCrude.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If (Not dgv.CurrentCell.ReadOnly) Then
            dgv.BeginEdit(True)
        End If

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvFloor_CellLeave(sender As Object, e As DataGridViewCellEventArgs) _
                                   Handles DgvFloor.CellLeave, DgvCrude.CellLeave
    End Sub

    ''' <summary>
    ''' Replaces the default cell painting. The focus rectangle is dropped for every cell. Read-only
    ''' checkbox and button cells also lose their selection and content backgrounds, so the gray
    ''' style from CellStateChanged shows through. Header cells (index −1) keep the default
    ''' painting.
    ''' </summary>
    Private Sub DgvFloor_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) _
                                      Handles DgvFloor.CellPainting, DgvCrude.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim paintParts As DataGridViewPaintParts
        If (e.ColumnIndex >= 0) AndAlso (e.RowIndex >= 0) Then
            paintParts = e.PaintParts And Not DataGridViewPaintParts.Focus

            If (dgv(e.ColumnIndex, e.RowIndex).ReadOnly) Then
                If (TypeOf (dgv(e.ColumnIndex, e.RowIndex)) Is DataGridViewCheckBoxCell) Then
                    paintParts = paintParts And Not DataGridViewPaintParts.SelectionBackground And Not DataGridViewPaintParts.ContentBackground
                End If

                If (TypeOf (dgv(e.ColumnIndex, e.RowIndex)) Is DataGridViewButtonCell) Then
                    paintParts = paintParts And Not DataGridViewPaintParts.SelectionBackground And Not DataGridViewPaintParts.ContentBackground
                End If

            End If

            ' Paints only the chosen parts, and Handled stops the grid from painting the cell
            ' again with all parts.
            e.Paint(e.ClipBounds, paintParts)
            e.Handled = True
        End If

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvFloor_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) _
                                          Handles DgvFloor.CellContentClick, DgvCrude.CellContentClick
        ' Clicks on 同下 are committed straight away. Clicks on 参照 open the file dialog when the
        ' button is not locked.
        Dim dgv As DataGridView = CType(sender, DataGridView)

        Select Case (e.ColumnIndex)
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                ' Mono's checkbox cell never raises CurrentCellDirtyStateChanged, so the click is committed here as .NET Framework does there.
                dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Case ColumnIndexType.パス
            Case ColumnIndexType.参照
                If (Not dgv(e.ColumnIndex, e.RowIndex).ReadOnly) Then
                    ' The current path of the same row is used as the dialog's starting point.
                    Dim PxaFile As String = Me.SelectPxaFile(CStr(dgv(ColumnIndexType.パス, e.RowIndex).Value))
                    If (Not String.IsNullOrEmpty(PxaFile)) Then
                        ' Writing the path raises CellValueChanged, which copies it into any rows
                        ' above whose 同下 box is ticked.
                        dgv(ColumnIndexType.パス, e.RowIndex).Value = PxaFile
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Keeps the 同下 links consistent. Ticking a row locks its path and 参照 cells and copies the path
    ''' from the row beneath. A new path on a row is pushed up into the row above when that row is
    ''' ticked. Because each copy raises this event again, a path travels up through a whole run of
    ''' ticked rows.
    ''' </summary>
    Private Sub DgvFloor_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) _
                                          Handles DgvFloor.CellValueChanged, DgvCrude.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim isChkbox As Boolean

        '一時的な更新中は処理をしない
        If (e.RowIndex < 0) Then Return

        Select Case (e.ColumnIndex)
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                ' CType on the cell value turns a ticked box into True and an empty or unticked
                ' one into False.
                isChkbox = CType(dgv(ColumnIndexType.同下, e.RowIndex).Value, Boolean)
                If (isChkbox) Then
                    dgv(ColumnIndexType.パス, e.RowIndex).ReadOnly = True
                    ' The last row has no row beneath it, so nothing is copied there; only the
                    ' locks change.
                    If (e.RowIndex < dgv.RowCount - 1) Then
                        ' This assignment raises the パス case below for this row, which carries the
                        ' value further up. For example, with rows 0 and 1 ticked, a copy into row
                        ' 1 is copied into row 0 as well.
                        dgv(ColumnIndexType.パス, e.RowIndex).Value = dgv(ColumnIndexType.パス, e.RowIndex + 1).Value
                    End If
                    dgv(ColumnIndexType.参照, e.RowIndex).ReadOnly = True
                Else
                    dgv(ColumnIndexType.パス, e.RowIndex).ReadOnly = False
                    dgv(ColumnIndexType.参照, e.RowIndex).ReadOnly = False
                End If

                ' DgvHeight rows mirror DgvFloor rows, so the same-as-below value is copied to the
                ' same row there. The height grid's checkbox column is read-only and gets its
                ' value from here. DgvCrude rows have no height row.
                If (dgv Is Me.DgvFloor) Then Me.DgvHeight(e.ColumnIndex, e.RowIndex).Value = dgv(e.ColumnIndex, e.RowIndex).Value

            Case ColumnIndexType.パス
                ' Row 0 has no row above it. For any other row, the 同下 value of the row above
                ' decides whether that row follows this one.
                isChkbox = If(e.RowIndex > 0, dgv(ColumnIndexType.同下, e.RowIndex - 1).Value, False)
                If (isChkbox) Then
                    dgv(e.ColumnIndex, e.RowIndex - 1).Value = dgv(e.ColumnIndex, e.RowIndex).Value
                End If
            Case ColumnIndexType.参照
        End Select
    End Sub

    ''' <summary>
    ''' Restyles a cell when its read-only state changes. A locked path is gray on gainsboro. A
    ''' locked checkbox or 参照 button gets gainsboro for both text and background, so it blends into
    ''' the cell.
    ''' </summary>
    Private Sub DgvFloor_CellStateChanged(sender As Object, e As DataGridViewCellStateChangedEventArgs) _
                                          Handles DgvFloor.CellStateChanged, DgvCrude.CellStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)

        Select Case (e.StateChanged)
            Case DataGridViewElementStates.ReadOnly
                Select Case (e.Cell.ColumnIndex)
                    Case ColumnIndexType.名称
                    Case ColumnIndexType.パス
                        If (e.Cell.ReadOnly) Then
                            e.Cell.Style.ForeColor = Color.Gray
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White
                        End If
                    ' Unlocking restores black on white, so the same cell can switch back and
                    ' forth as 同下 is toggled.
                    Case ColumnIndexType.同下, ColumnIndexType.参照
                        If (e.Cell.ReadOnly) Then
                            e.Cell.Style.ForeColor = Color.Gainsboro
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White
                        End If
                End Select

            Case DataGridViewElementStates.Selected
        End Select
    End Sub


    ''' <summary>
    ''' The current cell cannot be changed from inside this event, so the move to an editable cell
    ''' is posted with BeginInvoke and runs once the event has finished.
    ''' </summary>
    Private Sub DgvFloor_CurrentCellChanged(sender As Object, e As EventArgs) _
                                            Handles DgvFloor.CurrentCellChanged, DgvCrude.CurrentCellChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If (Not IsNothing(dgv.CurrentCell)) Then
            If (dgv.CurrentCell.ReadOnly) Then
                Me.BeginInvoke(New SetCurrentCellCallback(AddressOf Me.SetCurrentCell), dgv)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A checkbox click only marks the cell dirty. Committing here makes CellValueChanged run on
    ''' the click itself rather than when the cell is left.
    ''' </summary>
    Private Sub DgvFloor_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
                                                      Handles DgvFloor.CurrentCellDirtyStateChanged, _
                                                              DgvCrude.CurrentCellDirtyStateChanged
        'チェックボックスのクリックをコミットするため
        Dim dgv As DataGridView = CType(sender, DataGridView)

        Select Case (dgv.CurrentCellAddress.X)
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                If (dgv.IsCurrentCellDirty) Then
                    dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
                End If
            Case ColumnIndexType.パス
            Case ColumnIndexType.参照
        End Select
    End Sub


    ''' <summary>
    ''' An empty handler still counts as handling the event, so the grid does not show its default
    ''' error dialog for bad cell values.
    ''' </summary>
    Private Sub DgvFloor_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) _
                                   Handles DgvFloor.DataError, DgvCrude.DataError
    End Sub

    ''' <summary>
    ''' The grid reuses one text box editing control for every text cell. The digit filter is
    ''' removed first and then attached only for the 階高 column, so it never stacks up or stays on
    ''' other columns.
    ''' </summary>
    Private Sub DgvHeight_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) _
                                                Handles DgvHeight.EditingControlShowing
        If (TypeOf (e.Control) Is DataGridViewTextBoxEditingControl) Then
            Dim dgv As DataGridView = CType(sender, DataGridView)
            Dim txtbox As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            RemoveHandler txtbox.KeyPress, AddressOf DgvHeight_KeyPress
            If (dgv.CurrentCell.ColumnIndex = ColumnIndexType.階高) Then
                AddHandler txtbox.KeyPress, AddressOf DgvHeight_KeyPress
            End If
        End If


    End Sub

    ''' <summary>
    ''' Lets control characters such as Backspace and the digits through, and drops everything else,
    ''' so a height can only be typed as a whole number.
    ''' </summary>
    Private Sub DgvHeight_KeyPress(sender As Object, e As KeyPressEventArgs) _
                                   Handles DgvHeight.KeyPress
        If Char.IsControl(e.KeyChar) Then
        ElseIf ((e.KeyChar >= "0"c) AndAlso (e.KeyChar <= "9"c)) Then
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Same entry rule as the floor grid. Column 0 and every 同下 cell in this grid are read-only, so
    ''' SetCurrentCell normally moves on to a 階高 cell.
    ''' </summary>
    Private Sub DgvHeight_Enter(sender As Object, e As EventArgs) _
                                Handles DgvHeight.Enter

        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Mono raises Enter again when the grid's own editing control takes focus; .NET Framework does not.
        If dgv.EditingControl IsNot Nothing Then Return

        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            dgv.CurrentCell = dgv.Item(0, 0)
            dgv.CurrentCell.Selected = True
        Else
            dgv.CurrentCell = dgv.Item(dgv.ColumnCount - 1, dgv.RowCount - 1)
            dgv.CurrentCell.Selected = True
        End If

    End Sub

    Private Sub DgvHeight_Leave(sender As Object, e As EventArgs) _
                                Handles DgvHeight.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)

        dgv.ClearSelection()

    End Sub

    ''' <summary>
    ''' Same as the floor grid: editable cells go into edit mode at once, with their content
    ''' selected.
    ''' </summary>
    Private Sub DgvHeight_CellEnter(sender As Object, e As DataGridViewCellEventArgs) _
                                    Handles DgvHeight.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If (Not dgv.CurrentCell.ReadOnly) Then
            dgv.BeginEdit(True)
        End If

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvHeight_CellLeave(sender As Object, e As DataGridViewCellEventArgs) _
                                    Handles DgvHeight.CellLeave
    End Sub

    ''' <summary>
    ''' Unlike the floor grid, this test uses the cell Tag instead of ReadOnly, because every 同下
    ''' cell here is read-only. ModifyHeight sets Tag True only on bottom rows. Cells whose Tag is
    ''' Nothing count as False.
    ''' </summary>
    Private Sub DgvHeight_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) _
                                       Handles DgvHeight.CellPainting
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim paintParts As DataGridViewPaintParts
        If (e.ColumnIndex >= 0) AndAlso (e.RowIndex >= 0) Then
            paintParts = e.PaintParts And Not DataGridViewPaintParts.Focus

            ' A Tag of Nothing, as on cells never touched by ModifyHeight, is treated as False.
            If (dgv(e.ColumnIndex, e.RowIndex).Tag) Then
                If (TypeOf (dgv(e.ColumnIndex, e.RowIndex)) Is DataGridViewCheckBoxCell) Then
                    paintParts = paintParts And Not DataGridViewPaintParts.SelectionBackground And Not DataGridViewPaintParts.ContentBackground
                End If

            End If

            e.Paint(e.ClipBounds, paintParts)
            e.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' The 同下 value here is not typed in; it is copied from DgvFloor's CellValueChanged. A tick
    ''' locks the row's height and copies it from the row beneath. A height change is pushed up into
    ''' a ticked row above it, chaining as in the floor grid.
    ''' </summary>
    Private Sub DgvHeight_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) _
                                           Handles DgvHeight.CellValueChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        Dim isChkbox As Boolean

        '一時的な更新中は処理をしない
        If (e.RowIndex < 0) Then Return

        Select Case (e.ColumnIndex)
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
                isChkbox = CType(dgv(ColumnIndexType.同下, e.RowIndex).Value, Boolean)
                If (isChkbox) Then
                    ' Locking raises CellStateChanged, which turns the height gray on gainsboro.
                    dgv(ColumnIndexType.階高, e.RowIndex).ReadOnly = True
                    If (e.RowIndex < dgv.RowCount - 1) Then
                        dgv(ColumnIndexType.階高, e.RowIndex).Value = dgv(ColumnIndexType.階高, e.RowIndex + 1).Value
                    End If
                Else
                    dgv(ColumnIndexType.階高, e.RowIndex).ReadOnly = False
                End If

            Case ColumnIndexType.階高
                ' Row 0 never copies upward. Other rows follow the 同下 value of the row above, as
                ' in the floor grid.
                isChkbox = If(e.RowIndex > 0, dgv(ColumnIndexType.同下, e.RowIndex - 1).Value, False)
                If (isChkbox) Then
                    dgv(e.ColumnIndex, e.RowIndex - 1).Value = dgv(e.ColumnIndex, e.RowIndex).Value
                End If
        End Select
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvHeight_CellStateChanged(sender As Object, e As DataGridViewCellStateChangedEventArgs) _
                                           Handles DgvHeight.CellStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' ColumnIndexType.パス and 階高 are both column 2, so the first branch styles the height
        ' column.
        Select Case (e.StateChanged)
            Case DataGridViewElementStates.ReadOnly
                Select Case (e.Cell.ColumnIndex)
                    Case ColumnIndexType.名称
                    Case ColumnIndexType.パス, ColumnIndexType.階高
                        If (e.Cell.ReadOnly) Then
                            e.Cell.Style.ForeColor = Color.Gray
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White

                        End If

                    ' 同下 cells here are always locked by ModifyHeight, so in practice they take
                    ' the hidden gainsboro-on-gainsboro look.
                    Case ColumnIndexType.同下
                        If (e.Cell.ReadOnly) Then
                            e.Cell.Style.ForeColor = Color.Gainsboro
                            e.Cell.Style.BackColor = Color.Gainsboro
                        Else
                            e.Cell.Style.ForeColor = Color.Black
                            e.Cell.Style.BackColor = Color.White

                        End If
                End Select

            Case DataGridViewElementStates.Selected
        End Select
    End Sub


    ''' <summary>
    ''' Posted for the same reason as in the floor grid: the current cell cannot be changed from
    ''' inside this event.
    ''' </summary>
    Private Sub DgvHeight_CurrentCellChanged(sender As Object, e As EventArgs) _
                                             Handles DgvHeight.CurrentCellChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If (Not IsNothing(dgv.CurrentCell)) Then
            If (dgv.CurrentCell.ReadOnly) Then
                Me.BeginInvoke(New SetCurrentCellCallback(AddressOf Me.SetCurrentCell), dgv)
            End If
        End If

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvHeight_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) _
                                                       Handles DgvHeight.CurrentCellDirtyStateChanged
        'チェックボックスのクリックをコミットするため
        Dim dgv As DataGridView = CType(sender, DataGridView)

        ' Nothing is committed here, because the 同下 cells of this grid are read-only and only
        ' change through DgvFloor.
        Select Case (dgv.CurrentCellAddress.X)
            Case ColumnIndexType.名称
            Case ColumnIndexType.同下
            Case ColumnIndexType.階高
        End Select

    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub DgvHeight_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) _
                                    Handles DgvHeight.DataError
    End Sub
    '------------------------------------------------------------------------------------------
    'メソッド名  ：SetCurrentCell
    '機能        ：
    '返り値      ：None
    '引数        ：[in]      dgv          
    '備考        ：
    '------------------------------------------------------------------------------------------
    Private Sub SetCurrentCell(ByVal dgv As DataGridView)
        ' Runs after CurrentCellChanged has landed on a read-only cell. It looks for the nearest
        ' editable cell in row-major order and moves to it. If there is none, focus moves to the
        ' next or previous control.
        Dim colIndex As Integer
        Dim rowIndex As Integer
        ' Without Shift the search goes forward: first the rest of the current row from the
        ' current column, then each later row from column 0.
        If (Control.ModifierKeys And Keys.Shift) <> Keys.Shift Then
            For rowIndex = dgv.CurrentCellAddress.Y To dgv.RowCount - 1
                ' For example, from (0,0) in DgvFloor the search tries 名称 (read-only) and then 同下
                ' (1,0), which is chosen unless that row is a bottom row.
                colIndex = If(rowIndex = dgv.CurrentCellAddress.Y, dgv.CurrentCellAddress.X, 0)
                For col = colIndex To dgv.ColumnCount - 1
                    If (Not dgv(col, rowIndex).ReadOnly) Then
                        ' The grid is focused before the cell is set, so the chosen cell becomes
                        ' the active edit target.
                        dgv.Select()
                        dgv.CurrentCell = dgv(col, rowIndex)
                        Return
                    End If
                Next
            Next
            ' No editable cell remains ahead, so the selection is cleared and focus moves forward
            ' out of the grid.
            dgv.ClearSelection()
            Me.SelectNextControl(dgv, True, True, True, True)
        Else
            ' With Shift held the search mirrors the forward one: backwards along the current row,
            ' then each earlier row from its last column. If nothing is found, focus moves to the
            ' previous control.
            For rowIndex = dgv.CurrentCellAddress.Y To 0 Step -1
                colIndex = If(rowIndex = dgv.CurrentCellAddress.Y, dgv.CurrentCellAddress.X, dgv.ColumnCount - 1)
                For col = colIndex To 0 Step -1
                    If (Not dgv(col, rowIndex).ReadOnly) Then
                        dgv.Select()
                        dgv.CurrentCell = dgv(col, rowIndex)
                        Return
                    End If
                Next
            Next
            dgv.ClearSelection()
            Me.SelectNextControl(dgv, False, True, True, True)
        End If
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub InitDataGridFloor()
        ' Sets up the column rules for the floor grid before LoadProject adds rows. 名称 is
        ' read-only with a green background; 同下, パス and 参照 start editable, and rows lock them
        ' later.
        Dim dgv As DataGridView = Me.DgvFloor

        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        ' Rows are cleared so that only what LoadProject and SetGridView add later is present.
        dgv.Rows.Clear()
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.パス).ReadOnly = False
        dgv.Columns(ColumnIndexType.参照).ReadOnly = False
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.参照).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub InitDataGridCrude()
        ' Same layout as the floor grid, but sized with DISPLAY_CRUDE. The crude grid holds the
        ' 雑工事 row.
        Dim dgv As DataGridView = Me.DgvCrude
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
        dgv.Rows.Clear()
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.パス).ReadOnly = False
        dgv.Columns(ColumnIndexType.参照).ReadOnly = False
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.パス).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.参照).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub InitDataGridHeight()
        ' The height grid has three columns: 名称 (read-only), 同下 and 階高. Per-row locks are applied
        ' later by ModifyHeight.
        Dim dgv As DataGridView = Me.DgvHeight
        CommonGui.InitGridView(dgv)
        CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        dgv.Rows.Clear()
        dgv.Columns(ColumnIndexType.名称).ReadOnly = True
        dgv.Columns(ColumnIndexType.同下).ReadOnly = False
        dgv.Columns(ColumnIndexType.階高).ReadOnly = False
        dgv.Columns(ColumnIndexType.名称).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.同下).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.階高).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.ForeColor = Color.Black
        dgv.Columns(ColumnIndexType.名称).DefaultCellStyle.BackColor = Color.LightGreen
    End Sub

    '------------------------------------------------------------------------------------------
    Private Sub LoadProject()
        ' The fields are filled before any tab switch. Setting the count boxes raises their
        ' TextChanged handler, which normalises the text.
        Me.TextData11.Text = Me.MyProject.ProjectName
        Me.TextData12.Text = Me.MyProject.MotoukeName

        Me.LabelData21.Text = Me.MyProject.ProjectName
        ' "{0:0}" writes each count and GL1FL as a whole number, so later Integer.Parse calls
        ' succeed.
        Me.TextData22.Text = String.Format("{0:0}", MyProject.FloorPh)
        Me.TextData23.Text = String.Format("{0:0}", MyProject.FloorUp)
        Me.TextData24.Text = String.Format("{0:0}", MyProject.FloorDown)
        Me.TextData25.Text = String.Format("{0:0}", MyProject.GL1FL)

        Me.LabelData41.Text = Me.MyProject.ProjectName
        ' The height grid is filled before the floor grid. Setting 同下 on a floor row mirrors the
        ' value into the same row of DgvHeight, so that row must already exist.
        With Me.DgvHeight
            .Rows.Clear()
            For row As Integer = 0 To Me.MyProject.FloorList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, row).Value = Me.MyProject.FloorList(row).DataName
                .Item(ColumnIndexType.同下, row).Value = Me.MyProject.FloorList(row).PathCheck
                .Item(ColumnIndexType.階高, row).Value = Me.MyProject.FloorList(row).HeightValue
            Next
            ' Sized once all floor rows are in place.
            CommonGui.JustGridView(Me.DgvHeight, DISPLAY_FLOOR)
        End With

        Me.LabelData31.Text = Me.MyProject.ProjectName
        With Me.DgvFloor
            .Rows.Clear()
            For row As Integer = 0 To Me.MyProject.FloorList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, row).Value = Me.MyProject.FloorList(row).DataName
                ' This raises DgvFloor's CellValueChanged. Row r+1 does not exist yet, so no path
                ' is copied down. The lock and the mirror into DgvHeight still happen.
                .Item(ColumnIndexType.同下, row).Value = Me.MyProject.FloorList(row).PathCheck
                .Item(ColumnIndexType.パス, row).Value = Me.MyProject.FloorList(row).PathValue
                .Item(ColumnIndexType.参照, row).Value = "参照"
            Next
        End With
        CommonGui.JustGridView(Me.DgvFloor, DISPLAY_FLOOR)

        With Me.DgvCrude
            .Rows.Clear()
            For row As Integer = 0 To Me.MyProject.CrudeList.Count - 1
                .Rows.Add()
                .Item(ColumnIndexType.名称, row).Value = Me.MyProject.CrudeList(row).DataName
                ' Crude rows have no 同下 value in the Project, so the box always starts unticked.
                .Item(ColumnIndexType.同下, row).Value = False
                .Item(ColumnIndexType.パス, row).Value = Me.MyProject.CrudeList(row).PathValue
                .Item(ColumnIndexType.参照, row).Value = "参照"
            Next
        End With
        CommonGui.JustGridView(Me.DgvCrude, DISPLAY_CRUDE)

        ' Sizing may change PanelFloor, so PanelCrude is placed 3 px below it with the same width.
        Me.PanelCrude.Top = Me.PanelFloor.Top + Me.PanelFloor.Height + 3
        Me.PanelCrude.Width = Me.PanelFloor.Width
    End Sub
    '------------------------------------------------------------------------------------------
    Private Sub SaveProject()
        ' Both lists are rebuilt from scratch out of the grid rows, so rows removed in the wizard
        ' disappear from the project.
        Me.MyProject.FloorList.Clear()
        Me.MyProject.CrudeList.Clear()
        Me.MyProject.SetUpdateInfo()

        Me.MyProject.ProjectName = Me.TextData11.Text
        Me.MyProject.MotoukeName = Me.TextData12.Text
        ' Safe to parse because the count boxes accept only digits and TextChanged rewrites them
        ' with Val.
        Me.MyProject.FloorPh = Integer.Parse(Me.TextData22.Text)
        Me.MyProject.FloorUp = Integer.Parse(Me.TextData23.Text)
        Me.MyProject.FloorDown = Integer.Parse(Me.TextData24.Text)
        Me.MyProject.GL1FL = Integer.Parse(Me.TextData25.Text)
        ' FloorList takes one entry per DgvFloor row in display order. Heights are filled in by
        ' index further down.
        For row As Integer = 0 To Me.DgvFloor.Rows.Count - 1
            Me.MyProject.FloorList.Add(New Floor)
            Me.MyProject.FloorList(row).DataName = CStr(Me.DgvFloor.Item(ColumnIndexType.名称, row).Value)
            Me.MyProject.FloorList(row).PathCheck = CBool(Me.DgvFloor.Item(ColumnIndexType.同下, row).Value)
            Me.MyProject.FloorList(row).PathValue = CStr(Me.DgvFloor.Item(ColumnIndexType.パス, row).Value)
        Next

        For row As Integer = 0 To Me.DgvCrude.Rows.Count - 1
            Me.MyProject.CrudeList.Add(New Crude)
            Me.MyProject.CrudeList(row).DataName = CStr(Me.DgvCrude.Item(ColumnIndexType.名称, row).Value)
            Me.MyProject.CrudeList(row).PathValue = CStr(Me.DgvCrude.Item(ColumnIndexType.パス, row).Value)
        Next

        ' SetGridView builds DgvFloor and DgvHeight from the same counts and keys, so row n of
        ' both grids names the same floor.
        For row As Integer = 0 To Me.DgvHeight.Rows.Count - 1
            ' Prefixing "0" turns an empty or Nothing cell into 0, and typed text such as "25"
            ' parses as 025 = 25.
            Me.MyProject.FloorList(row).HeightValue = Integer.Parse("0" + Me.DgvHeight.Item(ColumnIndexType.階高, row).Value)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds a grid's rows from the page 2 counts. Each level group is ensured, and its lowest
    ''' level is flagged as bottom. Levels above the new count are then removed one by one until a
    ''' number is missing. For example, with PH=1, floors=3 and basements=1, an empty floor grid
    ''' becomes PH1F, 3F, 2F, 1F, B1F, 基礎.
    ''' </summary>
    Private Sub SetGridView(ByVal dgv As DataGridView)
        Select Case (dgv.Name)
            Case "DgvFloor"
                Dim cnt As Integer
                Dim lvl As Integer

                ' The PH group: lvl.ToString("PH#F") gives PH1F, PH2F and so on. PH1F is the
                ' group's lowest level.
                cnt = Integer.Parse(Me.TextData22.Text)
                For lvl = 1 To cnt
                    Me.ModifyFloor(dgv, lvl.ToString("PH#F"), lvl = 1)
                Next
                ' Stale levels are removed from count+1 upward. For example, going from 5 to 3
                ' removes PH4F and PH5F and stops when PH6F is not found.
                cnt += 1
                While (Me.RemoveFloor(dgv, (cnt).ToString("PH#F")) >= 0)
                    cnt += 1
                End While

                cnt = Integer.Parse(Me.TextData23.Text)
                For lvl = 1 To cnt
                    ' The above-ground group is 1F, 2F and so on, with 1F flagged as its bottom.
                    ' So 1F never links to the basement below it.
                    Me.ModifyFloor(dgv, lvl.ToString("#F"), lvl = 1)
                Next
                cnt += 1
                While (Me.RemoveFloor(dgv, (cnt).ToString("#F")) >= 0)
                    cnt += 1
                End While

                ' For basements the deepest level (B<count>F) is the bottom, because basement rows
                ' run downward. B1F sits directly under 1F.
                cnt = Integer.Parse(Me.TextData24.Text)
                For lvl = 1 To cnt
                    Me.ModifyFloor(dgv, lvl.ToString("B#F"), lvl = cnt)
                Next
                cnt += 1
                While (Me.RemoveFloor(dgv, (cnt).ToString("B#F")) >= 0)
                    cnt += 1
                End While

                ' 基礎 is always present, last, and a bottom row.
                Me.ModifyFloor(dgv, "基礎", True)
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_FLOOR)

            Case "DgvCrude"
                ' The crude grid only ever needs its single 雑工事 row, flagged as bottom.
                Me.ModifyFloor(dgv, "雑工事", True)
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_CRUDE)
                Me.PanelCrude.Top = Me.PanelFloor.Top + Me.PanelFloor.Height + 3
                Me.PanelCrude.Width = Me.PanelFloor.Width


            ' Mirrors the DgvFloor case, using ModifyHeight and RemoveHeight, so both grids end up
            ' with the same keys in the same order.
            Case "DgvHeight"
                Dim cnt As Integer
                Dim lvl As Integer

                cnt = Integer.Parse(Me.TextData22.Text)
                For lvl = 1 To cnt
                    Me.ModifyHeight(dgv, lvl.ToString("PH#F"), lvl = 1)
                Next
                cnt += 1
                While (Me.RemoveHeight(dgv, (cnt).ToString("PH#F")) >= 0)
                    cnt += 1
                End While

                cnt = Integer.Parse(Me.TextData23.Text)
                For lvl = 1 To cnt
                    Me.ModifyHeight(dgv, lvl.ToString("#F"), lvl = 1)
                Next
                cnt += 1
                While (Me.RemoveHeight(dgv, (cnt).ToString("#F")) >= 0)
                    cnt += 1
                End While

                cnt = Integer.Parse(Me.TextData24.Text)
                For lvl = 1 To cnt
                    Me.ModifyHeight(dgv, lvl.ToString("B#F"), lvl = cnt)
                Next
                cnt += 1
                While (Me.RemoveHeight(dgv, (cnt).ToString("B#F")) >= 0)
                    cnt += 1
                End While

                Me.ModifyHeight(dgv, "基礎", True)
                dgv.ClearSelection()
                CommonGui.JustGridView(dgv, DISPLAY_FLOOR)
        End Select
    End Sub
    Private Sub ModifyFloor(ByVal dgv As DataGridView, ByVal key As String, ByVal isBottom As Boolean)

        ' Finds or creates the row for key; an existing row keeps its values.
        Dim idx As Integer = Me.InsertFloor(dgv, key)
        If (isBottom) Then
            ' A bottom row has no floor below it, so its 同下 box is cleared and locked.
            dgv(ColumnIndexType.同下, idx).ReadOnly = True
            ' Mono raises CellValueChanged even when the value stays the same; .NET Framework does not.
            If CBool(dgv(ColumnIndexType.同下, idx).Value) Then dgv(ColumnIndexType.同下, idx).Value = False
        Else
            ' A non-bottom row gets its 同下 box unlocked, and its existing tick is kept.
            dgv(ColumnIndexType.同下, idx).ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Every 同下 cell in the height grid is locked, because the tick comes from DgvFloor. Tag
    ''' records which rows are bottoms, for DgvHeight_CellPainting.
    ''' </summary>
    Private Sub ModifyHeight(ByVal dgv As DataGridView, ByVal key As String, ByVal isBottom As Boolean)

        Dim idx As Integer = Me.InsertFloor(dgv, key)
        If (isBottom) Then
            ' Setting the value to False raises DgvHeight_CellValueChanged, which unlocks the
            ' row's 階高 cell.
            dgv(ColumnIndexType.同下, idx).Tag = True
            dgv(ColumnIndexType.同下, idx).ReadOnly = True
            dgv(ColumnIndexType.同下, idx).Value = False
        Else
            dgv(ColumnIndexType.同下, idx).Tag = False
            dgv(ColumnIndexType.同下, idx).ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the row index for key. An existing row is reused. Otherwise a new row is placed by
    ''' level: PH rows at the top, above-ground rows before the first 基礎, basement or numbered-floor
    ''' row, basement rows before 基礎, and 基礎 or 雑工事 at the end. Any other key returns −1.
    ''' </summary>
    Private Function InsertFloor(ByVal dgv As DataGridView, ByVal key As String) As Integer
        ' Initial values for a new row, shaped by grid: name, unticked 同下, empty path and the 参照
        ' caption, or name, unticked 同下 and a height of 0.
        Dim newdat As Object() = Nothing

        Select Case (dgv.Name)
            Case "DgvFloor"
                newdat = {key, False, String.Empty, "参照"}
            Case "DgvCrude"
                newdat = {key, False, String.Empty, "参照"}
            Case "DgvHeight"
                newdat = {key, False, 0}

        End Select
        'すでに存在しているときはその行を返す
        For row As Integer = 0 To dgv.Rows.Count - 1
            ' Compares names exactly, so when SetGridView runs again a floor matches its existing
            ' row.
            If ((dgv(ColumnIndexType.名称, row).Value = key)) Then
                Return row
            End If
        Next
        Dim expression As String = String.Empty
        ' The group is found by stripping the digits: "PH12F" → "PHF", "3F" → "F", "B2F" → "BF".
        Select Case (Regex.Replace(key, "[0-9]", ""))
            Case "PHF"
                ' Each new PH level goes to the top. Created in order PH1F, PH2F, they end up as
                ' PH2F over PH1F.
                dgv.Rows.Insert(0, newdat)
                Return 0
            Case "F"
                ' An above-ground level goes before the first 基礎, basement or plain numbered row.
                ' With 1F present, 2F goes in at 1F's index, so higher floors sit above.
                expression = "^(基礎|B\d+F|\d+F)$"
            Case "BF"
                ' A basement level goes before 基礎, or at the end if there is none. Created in
                ' order B1F, B2F, they end up with B2F below B1F.
                expression = "^(基礎)$"
            Case "基礎", "雑工事"
                ' 基礎 and 雑工事 always go at the end and return their new index.
                Return dgv.Rows.Add(newdat)
            Case Else
                ' Keys outside these patterns are not inserted.
                Return -1
        End Select
        'それ以外は自動挿入先をみつけ、挿入する
        For row As Integer = 0 To dgv.Rows.Count - 1
            ' The first row whose name matches becomes the insertion point, and the existing rows
            ' from there move down one.
            If Regex.IsMatch(dgv(ColumnIndexType.名称, row).Value, expression) Then
                dgv.Rows.Insert(row, newdat)
                Return row
            End If
        Next
        '最後に追加
        dgv.Rows.Add(newdat)
        ' No row matched, so the new row was appended and its index is the last one.
        Return dgv.Rows.Count - 1
    End Function

    ''' <summary>
    ''' Removes the first row named key and returns the index it had, or −1 if there was none.
    ''' SetGridView only tests for ≥ 0 to decide whether to keep removing.
    ''' </summary>
    Private Function RemoveFloor(ByVal dgv As DataGridView, ByVal key As String) As Integer
        For row As Integer = 0 To dgv.Rows.Count - 1
            If ((dgv(ColumnIndexType.名称, row).Value = key)) Then
                dgv.Rows.RemoveAt(row)
                Return row
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Same lookup and removal as RemoveFloor, used for the height grid.
    ''' </summary>
    Private Function RemoveHeight(ByVal dgv As DataGridView, ByVal key As String) As Integer
        For row As Integer = 0 To dgv.Rows.Count - 1
            If ((dgv(ColumnIndexType.名称, row).Value = key)) Then
                dgv.Rows.RemoveAt(row)
                Return row
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Returns True when the project name is empty or clashes with another saved project. It
    ''' updates the message label and enables or disables Next and OK to match. It is called from
    ''' the name box's TextChanged and from Deselecting.
    ''' </summary>
    Private Function IsErrorStep1() As Boolean
        Dim isret As Boolean = False

        ' An empty name is an error on its own. Its message takes priority over the duplicate
        ' message.
        If (String.IsNullOrEmpty(TextData11.Text)) Then
            Me.LabelMessage.Text = "プロジェクト名が指定されていません。"
            isret = True
        End If

        For Each item As Project In Me.MyProjectCollection
            ' The duplicate check is skipped while the name equals the one the project had when
            ' the wizard opened, so an edited project can keep its own name. Case is ignored:
            ' names differing only in case share one project folder.
            If (Not Me.TextData11.Text.Equals(Me.MyProjectName, StringComparison.OrdinalIgnoreCase)) Then
                If (Me.TextData11.Text.Equals(item.ProjectName, StringComparison.OrdinalIgnoreCase)) Then
                    ' The empty-name message is not overwritten.
                    If (Not isret) Then
                        Me.LabelMessage.Text = "指定されたプロジェクト名は、既に登録されています。"
                    End If
                    isret = True
                    Exit For
                End If
            End If
        Next

        If (Not isret) Then
            Me.LabelMessage.Text = Nothing
        End If

        ' Both buttons follow the result, so the user cannot advance or save while the name is
        ' invalid.
        Me.BtnNext.Enabled = Not isret
        Me.BtnOK.Enabled = Not isret
        Return isret
    End Function

    '------------------------------------------------------------------------------------------
    Private Function IsErrorStep2() As Boolean
        ' Page 2 has no check. Its count boxes are already restricted to digits.
        Return False
    End Function
    '------------------------------------------------------------------------------------------
    Private Function IsErrorStep3() As Boolean
        ' Page 3 has no check; paths may be left empty.
        Return False
    End Function
    '------------------------------------------------------------------------------------------
    Private Function IsErrorStep4() As Boolean
        ' Page 4 has no check, so BtnOK always continues to SaveProject.
        Return False
    End Function
    '------------------------------------------------------------------------------------------
    Private Function SelectPxaFile(ByVal defaultPath As String) As String
        ' Shows an open dialog for a data file. It starts from defaultPath, or else from the path
        ' last stored in the registry. It returns the chosen full path, or an empty string on
        ' cancel, which the 参照 handler treats as no change.
        Dim ofd As New OpenFileDialog()

        'デフォルトというかカレントディレクトリ
        If (String.IsNullOrEmpty(defaultPath)) Then
            ' With no path in the cell, the registry value from the last successful choice is
            ' used; it is Nothing if the key or value is absent.
            defaultPath = CType(Microsoft.Win32.Registry.GetValue(Me.RegistryKeyPxaFile, "Path", Nothing), String)
        End If
        ' Still no path means the dialog opens without a suggested file or folder.
        If (String.IsNullOrEmpty(defaultPath)) Then
            ofd.FileName = String.Empty
            ofd.InitialDirectory = String.Empty
        Else
            ' The stored full path is split so the dialog opens in that folder with that file name
            ' filled in.
            ofd.FileName = System.IO.Path.GetFileName(defaultPath)
            ofd.InitialDirectory = System.IO.Path.GetDirectoryName(defaultPath)
        End If

        '[ファイルの種類]に表示される選択肢を指定
        ofd.Filter = "データファイル(*.PXA)|*.pxa|すべてのファイル(*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定
        ofd.FilterIndex = 1
        'タイトルを設定する
        ofd.Title = "データファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        ofd.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        ofd.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        ofd.CheckPathExists = True

        'ダイアログを表示する
        If ofd.ShowDialog() = DialogResult.OK Then
            '選択したファイル名を記憶する
            Microsoft.Win32.Registry.SetValue(Me.RegistryKeyPxaFile, "Path", ofd.FileName)
            ' Only a confirmed choice is stored in the registry, so it becomes the default for the
            ' next row with an empty path.
            Return ofd.FileName
        End If


        ' On cancel an empty string is returned, and the caller then leaves the cell unchanged.
        Return String.Empty
    End Function
End Class
