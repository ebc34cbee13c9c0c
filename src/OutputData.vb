''' <summary>
''' Holds one floor and element pair's quantities. M2Value gets one zero entry per
''' ProjectPrint.Prn.ColCountDetail column, read at construction, and a count of zero leaves it
''' empty.
''' </summary>
Public Class OutputData
    Public FloorName As String
    Public ElementName As String
    Public M2Value As List(Of Single)
    Public M2Total As Single
    Public M3Value As Single

    Public Sub New()
        FloorName = String.Empty
        ElementName = String.Empty
        M2Value = New List(Of Single)
        For i = 0 To ProjectPrint.Prn.ColCountDetail - 1
            M2Value.Add(0)
        Next
        M2Total = 0
        M3Value = 0
    End Sub
    Public Sub New(ByVal floor As String, ByVal element As String)
        Me.New()
        FloorName = floor
        ElementName = element


    End Sub
End Class
