' Holds named entries with a path flag and path text, plus a collection of them that can be copied
' either by sharing its item list or by copying each entry.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms

Public Class CrudeCollection
    Inherits Collection(Of Crude)

    Public Function ShallowCopy() As CrudeCollection
        ' The clone shares the underlying item list, so adding or removing items through either
        ' collection affects both.
        Return DirectCast(Me.MemberwiseClone(), CrudeCollection)
    End Function

    Public Function DeepCopy() As CrudeCollection
        ' Builds a fresh collection holding a copy of each entry.
        Dim clone As New CrudeCollection
        For i As Integer = 0 To Count - 1
            clone.Add(Me(i).DeepCopy)
        Next
        Return clone
    End Function
End Class

Public Class Crude

    Public DataName As String
    Public PathCheck As Boolean
    Public PathValue As String

    Public Sub New()
        DataName = String.Empty
        PathCheck = False
        PathValue = String.Empty
    End Sub

    Public Sub New(name As String)
        Me.New()
        DataName = name
    End Sub

    Public Function ShallowCopy() As Crude
        Return DirectCast(Me.MemberwiseClone(), Crude)
    End Function

    Public Function DeepCopy() As Crude
        ' A member-wise clone is enough, since the fields are strings and a Boolean and strings
        ' cannot change in place.
        Return DirectCast(Me.MemberwiseClone(), Crude)
    End Function

End Class
