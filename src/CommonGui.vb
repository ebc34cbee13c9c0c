' Shared Windows Forms layout helpers. They size a form to its screen's working area and centre it
' there. They fix DataGridView header and row heights, and size a grid and its parent to fit a
' given row count. They also blank every text box in a control tree. SetWindowLocation reads the
' form's current size, so calling it after SetWindowSize puts the form at the work area's corner.
' JustGridView reads RowTemplate.Height, which InitGridView sets.
Option Strict On
Option Explicit On

Public Class CommonGui

    Public Shared Sub SetWindowSize(form As Form)
        ' The working area is the screen's usable region, excluding docked bars such as the
        ' taskbar.
        Dim width As Integer = Screen.GetWorkingArea(form).Width
        Dim height As Integer = Screen.GetWorkingArea(form).Height
        form.Size = New Size(width, height)
    End Sub

    Public Shared Sub SetWindowLocation(form As Form)
        Dim area As Rectangle = Screen.GetWorkingArea(form)
        Dim width As Integer = area.Width
        Dim height As Integer = area.Height
        ' Centres inside the work area, from its top-left corner; e.g. a 1920x1040 area at (0, 0)
        ' and an 800x600 form give (560, 220).
        form.Location = New Point(area.Left + CInt((width - form.Width) / 2), area.Top + CInt((height - form.Height) / 2))
    End Sub

    Public Shared Sub InitGridView(dgv As DataGridView)
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dgv.ColumnHeadersHeight = 24
        dgv.RowTemplate.Height = 24
    End Sub

    Public Shared Sub JustGridView(dgv As DataGridView, row As Integer)
        Dim width As Integer = 0
        Dim height As Integer = 0

        If dgv.RowHeadersVisible Then
            width += dgv.RowHeadersWidth
        End If

        If dgv.ColumnHeadersVisible Then
            height += dgv.ColumnHeadersHeight
        End If

        Dim col As DataGridViewColumn
        For Each col In dgv.Columns
            If col.Visible Then
                width += col.Width
            End If
        Next

        ' Every row is counted at the template height; e.g. a 24-pixel header plus 5 rows of 24
        ' gives 144 before the border.
        height += dgv.RowTemplate.Height * row

        ' A vertical scrollbar appears only when there are more rows than the requested count, so
        ' its width is added just then.
        If dgv.Rows.Count > row Then
            width += SystemInformation.VerticalScrollBarWidth
        End If

        Select Case dgv.BorderStyle
            Case BorderStyle.None
                width += 1
            Case BorderStyle.FixedSingle
                width += 3
                height += 3
            Case BorderStyle.Fixed3D
                width += 3
                height += 3
        End Select

        dgv.Size = New Size(width, height)
        ' The parent is made 6 pixels larger than the grid each way, and this line needs the grid
        ' to have a parent.
        dgv.Parent.Size = New Size(width + 6, height + 6)
    End Sub

    ''' <summary>
    ''' Descends into children before checking the control itself, so text boxes nested at any depth
    ''' are emptied; every other control keeps its contents.
    ''' </summary>
    Public Shared Sub ClearControlsContents(controls As Control.ControlCollection)
        Dim c As Control
        For Each c In controls
            If c.HasChildren Then
                ClearControlsContents(c.Controls)
            End If

            If TypeOf c Is TextBoxBase Then
                c.Text = String.Empty
            End If
        Next
    End Sub

End Class
