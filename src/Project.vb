' Holds one project's header data, its floor and crude entry lists and three name lists, and is
' the item type the project list serializes to XML. The constructor stamps the running assembly's
' version and the current creation date and time, while SetUpdateInfo refreshes the version and
' stamps the update date and time. Helpers add, insert and remove entries by position or by
' DataName.
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization

Public Class Project

    Public Version As String
    Public CreateDate As String
    Public CreateTime As String
    Public UpdateDate As String
    Public UpdateTime As String
    Public ProjectName As String
    Public MotoukeName As String

    Public FloorPh As Integer
    Public FloorUp As Integer
    Public FloorDown As Integer
    Public GL1FL As Integer
    Public Memo As String

    <XmlElement(GetType(FloorCollection))>
    Public FloorList As FloorCollection

    <XmlElement(GetType(CrudeCollection))>
    Public CrudeList As CrudeCollection

    ''' <summary>
    ''' XmlSerializer also runs this constructor when loading, so the stored values replace these
    ''' defaults and the XmlIgnore lists start empty after every load.
    ''' </summary>
    Public Sub New()
        Dim app As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Version = app.GetName().Version.ToString
        CreateDate = DateTime.Now.ToString("yyyy/MM/dd")
        CreateTime = DateTime.Now.ToString("HH:mm:ss")
        ' Update fields stay Nothing until SetUpdateInfo runs.
        UpdateDate = Nothing
        UpdateTime = Nothing
        ProjectName = String.Empty
        MotoukeName = String.Empty
        FloorPh = 0
        FloorUp = 0
        FloorDown = 0
        GL1FL = 0
        Memo = String.Empty
        FloorList = New FloorCollection
        CrudeList = New CrudeCollection
        ShuNameList = New List(Of String)
        KouNameList = New List(Of String)
        BuiNameList = New List(Of String)
        ' These used-flag lists are marked XmlIgnore, so they are never written to the file.
        ShuNameUsed = New List(Of Boolean)
        KouNameUsed = New List(Of Boolean)
        BuiNameUsed= New List(Of Boolean)
    End Sub

    Public Sub New(proj As String, moto As String)
        Me.New()
        ProjectName = proj
        MotoukeName = moto
    End Sub

    Public Sub AddFloor()
        FloorList.Add(New Floor)
    End Sub

    Public Sub AddFloor(name As String)
        FloorList.Add(New Floor(name))
    End Sub

    Public Sub AddCrude()
        CrudeList.Add(New Crude)
    End Sub

    Public Sub AddCrude(name As String)
        CrudeList.Add(New Crude(name))
    End Sub

    Public Sub InsertFloor(index As Integer)
        FloorList.Insert(index, New Floor)
    End Sub

    Public Sub InsertFloor(index As Integer, name As String)
        FloorList.Insert(index, New Floor(name))
    End Sub

    Public Sub InsertCrude(index As Integer)
        CrudeList.Insert(index, New Crude)
    End Sub

    Public Sub InsertCrude(index As Integer, name As String)
        CrudeList.Insert(index, New Crude(name))
    End Sub

    ''' <summary>
    ''' Appends at the end only when no entry already has that DataName; String.Equals is ordinal
    ''' and case-sensitive, so with "A" present, "a" is still added.
    ''' </summary>
    Public Sub InsertCrudeByName(key As String)
        For i As Integer = 0 To CrudeList.Count - 1
            If CrudeList(i).DataName.Equals(key) Then
                Exit Sub
            End If
        Next
        CrudeList.Add(New Crude(key))
    End Sub

    Public Sub RemoveFloor(index As Integer)
        FloorList.RemoveAt(index)
    End Sub

    Public Sub RemoveFloorByName(key As String)
        ' Removes only the first matching floor; the loop bound is fixed at the start, so leaving
        ' right after RemoveAt keeps the index from running past the shortened list.
        For i As Integer = 0 To FloorList.Count - 1
            If FloorList(i).DataName.Equals(key) Then
                FloorList.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    Public Sub RemoveCrude(index As Integer)
        CrudeList.RemoveAt(index)
    End Sub

    Public Sub RemoveCrudeByName(key As String)
        For i As Integer = 0 To CrudeList.Count - 1
            If CrudeList(i).DataName.Equals(key) Then
                CrudeList.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

#Region "Clone"

    Public Function ShallowCopy() As Project
        ' Every list, including both entry lists, is shared with the source project.
        Return DirectCast(Me.MemberwiseClone(), Project)
    End Function

    Public Function DeepCopy() As Project
        ' Only the floor and crude lists get fresh copies; the name lists and used-flag lists are
        ' still shared with the source.
        Dim clone As Project = DirectCast(Me.MemberwiseClone(), Project)
        clone.FloorList = Me.FloorList.DeepCopy
        clone.CrudeList = Me.CrudeList.DeepCopy
        Return clone
    End Function

#End Region

    Public Sub SetUpdateInfo()
        Dim app As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' Version is overwritten as well, so it reflects the assembly that last updated the
        ' project while CreateDate and CreateTime keep their first values.
        Version = app.GetName().Version.ToString
        UpdateDate = DateTime.Now.ToString("yyyy/MM/dd")
        UpdateTime = DateTime.Now.ToString("HH:mm:ss")
    End Sub

    Public ShuNameList As List(Of String)

    <XmlIgnore>
    Public ShuNameUsed As List(Of Boolean)

    Public KouNameList As List(Of String)

    <XmlIgnore>
    Public KouNameUsed As List(Of Boolean)

    Public BuiNameList As List(Of String)

    <XmlIgnore>
    Public BuiNameUsed As List(Of Boolean)


End Class
