' Holds named floor entries with a path flag, path text and an integer height, plus a collection
' of them that copies either by sharing its item list or by copying each floor.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms

Public Class FloorCollection
    Inherits Collection(Of Floor)

    Public Function ShallowCopy() As FloorCollection
        Return DirectCast(Me.MemberwiseClone(), FloorCollection)
    End Function

    Public Function DeepCopy() As FloorCollection
        Dim clone As New FloorCollection
        ' Copies each floor in order, so edits to the copy leave the source floors untouched.
        For i As Integer = 0 To Count - 1
            clone.Add(Me(i).DeepCopy)
        Next
        Return clone
    End Function
End Class

Public Class Floor

    Public DataName As String
    Public PathCheck As Boolean
    Public PathValue As String
    Public HeightValue As Integer

    Public Sub New()
        DataName = String.Empty
        PathCheck = False
        PathValue = String.Empty
        HeightValue = 0
    End Sub

    Public Sub New(name As String)
        Me.New()
        DataName = name
    End Sub

    Public Function ShallowCopy() As Floor
        Return DirectCast(Me.MemberwiseClone(), Floor)
    End Function

    Public Function DeepCopy() As Floor
        ' All four fields are strings or value types, so the member-wise clone already gives an
        ' independent floor.
        Return DirectCast(Me.MemberwiseClone(), Floor)
    End Function

End Class
