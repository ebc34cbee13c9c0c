Imports System.IO
Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: a private data folder for the program, and a user who answers the modal
''' dialogs the program opens, one queued step for each dialog, in order.
''' </summary>
Public Module Ui

    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "PrjMngTests")
    Public ReadOnly DataDir As String = Path.Combine(Root, "Evdera")

    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Clock As Timer
    Private Failure As Exception
    Private Waited As Integer
    Private ReadOnly Watchdog As New Threading.Timer(Sub(o) Environment.FailFast("a test hung in the program's message loop"))

    ''' <summary>
    ''' Empties the data folder and the queue. The program keeps its data in
    ''' LocalApplicationData, which Mono reads from XDG_DATA_HOME.
    ''' </summary>
    Public Sub Reset()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Root)
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(DataDir)
        Watchdog.Change(60000, Threading.Timeout.Infinite)
        Steps.Clear()
        Handled.Clear()
        Failure = Nothing
        ' A Windows Forms timer ticks on the thread that made it, and xunit may change threads.
        If Clock IsNot Nothing Then Clock.Dispose()
        ' What the program throws inside the message loop (painting, posted work) fails the test.
        RemoveHandler Application.ThreadException, AddressOf Thrown
        AddHandler Application.ThreadException, AddressOf Thrown
        Clock = New Timer With {.Interval = 50}
        Clock.Start()
    End Sub

    ''' <summary>
    ''' Queues what the user does in the next modal dialog of type T.
    ''' </summary>
    Public Sub Answer(Of T As Form)(action As Action(Of T))
        Steps.Enqueue(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(DirectCast(f, T))))
    End Sub

    ''' <summary>
    ''' Rethrows what went wrong inside a dialog and checks that every queued step ran.
    ''' </summary>
    Public Sub Done()
        If Failure IsNot Nothing Then Throw New Exception("in a dialog", Failure)
        Assert.Empty(Steps)
    End Sub

    Private Sub Thrown(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Failure = If(Failure, e.Exception)
    End Sub

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        Dim top As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal AndAlso Not Handled.Contains(f) Then top = f
        Next
        If top Is Nothing Then Waited = 0 : Return
        If Steps.Count = 0 OrElse Not Steps.Peek().Key.IsInstanceOfType(top) Then
            ' A dialog nobody expected: close it after 5 s so the run does not hang.
            Waited += 1
            If Waited < 100 Then Return
            Failure = If(Failure, New Exception("unexpected dialog " & top.Name & " " & top.Text))
            top.Close()
            Return
        End If
        Waited = 0
        Handled.Add(top)
        Dim stp = Steps.Dequeue().Value
        top.BeginInvoke(New Action(
            Sub()
                Try
                    stp(top)
                Catch ex As Exception
                    Failure = If(Failure, ex)
                    top.Close()
                End Try
            End Sub))
    End Sub

    ''' <summary>
    ''' Lets the work the program posted to its message loop run, as it does between a user's clicks.
    ''' </summary>
    Public Sub Pump()
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Next
    End Sub

    ''' <summary>
    ''' Clicks a button, then lets the program finish what the click posted, as a user waits.
    ''' </summary>
    Public Sub Click(b As Button)
        b.PerformClick()
        Pump()
    End Sub

    ''' <summary>
    ''' Types into a grid cell as a user does: the cell becomes current, is edited and left.
    ''' </summary>
    Public Sub Type(dgv As DataGridView, col As Integer, row As Integer, text As String)
        dgv.CurrentCell = dgv(col, row)
        Pump()
        dgv.EditingControl.Text = text
        dgv.EndEdit()
        Pump()
    End Sub

    ''' <summary>
    ''' Clicks the content of a grid cell (a checkbox or a button): the cell becomes current and
    ''' the grid handles the click as it does a mouse click there.
    ''' </summary>
    Public Sub ClickCell(dgv As DataGridView, col As Integer, row As Integer)
        dgv.CurrentCell = dgv(col, row)
        Pump()
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(dgv, {New DataGridViewCellEventArgs(col, row)})
        Pump()
    End Sub

    ''' <summary>
    ''' Queues the answer to the next MessageDialog, noting the lines it showed where asked.
    ''' </summary>
    Public Sub Reply(result As DialogResult, Optional said As List(Of String) = Nothing)
        Answer(Of MessageDialog)(
            Sub(m)
                If said IsNot Nothing Then said.AddRange({m.LabelMessage1.Text, m.LabelMessage2.Text, m.LabelMessage3.Text}.Where(Function(t) t <> ""))
                Press(m, result)
            End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the button of a MessageDialog or FormDelete that gives this result.
    ''' </summary>
    Public Sub Press(f As Form, result As DialogResult)
        For Each b As Button In All(Of Button)(f)
            If b.Visible AndAlso b.DialogResult = result Then b.PerformClick() : Return
        Next
        Throw New Exception("no button for " & result.ToString())
    End Sub

    ''' <summary>
    ''' Every control of type T under the given control, in designer order.
    ''' </summary>
    Public Function All(Of T As Control)(parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(DirectCast(c, T))
            found.AddRange(All(Of T)(c))
        Next
        Return found
    End Function

    ''' <summary>
    ''' The control of type T with this designer name under the given control.
    ''' </summary>
    Public Function Named(Of T As Control)(parent As Control, name As String) As T
        Return All(Of T)(parent).Find(Function(c) c.Name = name)
    End Function

    ''' <summary>
    ''' Types a full path into Mono's file dialog and presses its Open (or Save) button.
    ''' </summary>
    Public Sub PickFile(d As Form, file As String)
        All(Of ComboBox)(d).Find(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        DirectCast(d.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>
    ''' The values of one column of a grid, top to bottom.
    ''' </summary>
    Public Function Column(dgv As DataGridView, index As Integer) As List(Of Object)
        Dim values As New List(Of Object)
        For Each r As DataGridViewRow In dgv.Rows
            values.Add(r.Cells(index).Value)
        Next
        Return values
    End Function

    ''' <summary>
    ''' Saves a project list as the program keeps it: each project with 1F and 基礎.
    ''' </summary>
    Public Function SaveList(ParamArray names As String()) As ProjectCollection
        Dim list As New ProjectCollection
        For Each n In names
            Dim p As New Project(n, n & "建設")
            p.AddFloor("1F")
            p.AddFloor("基礎")
            p.AddCrude("雑工事")
            list.Add(p)
        Next
        ProjectIO.SaveProject(list)
        Return list
    End Function

    ''' <summary>
    ''' "Tower A" with the floors 2F, 1F and 基礎, as the wizard builds them; not saved yet.
    ''' </summary>
    Public Function TowerA() As ProjectCollection
        Dim list = SaveList("Tower A")
        list(0).FloorList.Clear()
        For Each n In {"2F", "1F", "基礎"}
            list(0).AddFloor(n)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Writes the files the drawing program leaves for one floor: .PXA, .PXAB, .PXAS and a .jpg.
    ''' </summary>
    Public Function DataFiles(base As String) As String
        Directory.CreateDirectory(Path.GetDirectoryName(base))
        For Each ext In {".PXA", ".PXAB", ".PXAS"}
            File.WriteAllText(base & ext, "")
        Next
        Using b As New Bitmap(4, 4)
            b.Save(base & ".jpg", Imaging.ImageFormat.Jpeg)
        End Using
        Return base & ".PXA"
    End Function

    ''' <summary>
    ''' The stand-in of the drawing program, built by the solution into stubs/bin.
    ''' </summary>
    Public ReadOnly Pw11 As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "bin", "Pw11.exe"))

    ''' <summary>
    ''' Saves settings that point the program at the stand-ins and at a data folder of the test.
    ''' </summary>
    Public Function UseStandIns() As String
        Dim pfeData = Path.Combine(Root, "PfeData")
        ProjectIO.SaveSetting(New ProjectSetting With {.PfeExePath = Pw11, .PfeDataDir = pfeData})
        Return pfeData
    End Function

    <DllImport("libc")> Private Function dup(fd As Integer) As Integer
    End Function
    <DllImport("libc")> Private Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    ''' <summary>
    ''' What the programs started during the action wrote to standard output (they share ours).
    ''' </summary>
    Public Function Printed(action As Action) As String
        Dim file = Path.Combine(Root, "stdout.txt")
        Using fs As New FileStream(file, FileMode.Create)
            Dim saved = dup(1)
            dup2(fs.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
            Finally
                dup2(saved, 1)
            End Try
        End Using
        Return IO.File.ReadAllText(file)
    End Function

    ''' <summary>
    ''' Double-clicks a grid cell as the grid raises it for a mouse double-click.
    ''' </summary>
    Public Sub DoubleClickCell(dgv As DataGridView, col As Integer, row As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(dgv, {New DataGridViewCellEventArgs(col, row)})
        Pump()
    End Sub

    ''' <summary>
    ''' Starts the main window, selects a row, clicks one of its buttons and runs the user's steps
    ''' in the window that opens; the main window is then closed, which saves the list.
    ''' </summary>
    Public Sub FromMain(Of T As Form)(button As Func(Of FormPorjectList, Button), steps As Action(Of T), Optional row As Integer = 0)
        Using f As New FormPorjectList
            f.Show()
            Dim grid = All(Of DataGridView)(f)(0)
            If row < grid.RowCount Then grid.CurrentCell = grid(1, row)
            Answer(Of T)(steps)
            button(f).PerformClick()
            f.BtnClose.PerformClick()
        End Using
        Done()
    End Sub

End Module
