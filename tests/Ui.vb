Imports System.IO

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

    ''' <summary>
    ''' Empties the data folder and the queue. The program keeps its data in
    ''' LocalApplicationData, which Mono reads from XDG_DATA_HOME.
    ''' </summary>
    Public Sub Reset()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Root)
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(DataDir)
        Steps.Clear()
        Handled.Clear()
        Failure = Nothing
        If Clock Is Nothing Then Clock = New Timer With {.Interval = 50}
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

End Module
