''' <summary>
''' Keeps OutputData rows in insertion order. GetDetail finds the first row matching both floor and
''' element names, comparing them case-sensitively.
''' </summary>
Public Class OutputDataCollection

    Public ListDetail As New List(Of OutputData)

    Public Function AddDetail() As OutputData

        Dim NewDetail As OutputData
        NewDetail = New OutputData
        ListDetail.Add(NewDetail)
        Return NewDetail
    End Function

    Public Function AddDetail(ByVal floor As String, element As String) As OutputData

        Dim NewDetail As OutputData
        NewDetail = New OutputData(floor, element)
        ListDetail.Add(NewDetail)
        Return NewDetail
    End Function
    Public Function GetDetail(ByVal floor As String, element As String) As OutputData
        For i = 0 To ListDetail.Count - 1
            If (ListDetail(i).FloorName = floor AndAlso ListDetail(i).ElementName = element) Then
                Return ListDetail(i)
            End If
        Next
        ' When no row matches, a new row is appended and returned, so later calls with the same
        ' pair reuse it.
        Return AddDetail(floor, element)
    End Function


End Class
