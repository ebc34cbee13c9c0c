' Reads and writes the settings file and the project list as UTF-8 XML without a byte-order mark,
' in a folder under the user's local application data. A shared mode chooses between two file
' sets. SetProjectMode sets it from the command line and must run before any load or save for the
' second set to be used. Loads return a new empty object when the file is missing, and every
' method rethrows read, write or parse errors unchanged.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Public Class ProjectIO

    ''' <summary>
    ''' Zero selects the first file pair and any other value the second; it stays zero until
    ''' SetProjectMode runs.
    ''' </summary>
    Private Shared ProjectMode As Integer = 0

    Private Shared ReadOnly PathNameSetting As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Evdera\_ProjectSetting.xml"
    Private Shared ReadOnly PathNameProject As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Evdera\_ProjectList.xml"
    Private Shared ReadOnly PathNameSetting2 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Evdera\_ProjectSetting2.xml"
    Private Shared ReadOnly PathNameProject2 As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Evdera\_ProjectList2.xml"

    ''' <summary>
    ''' The same mode test in GetPathNameProject keeps the settings and project files paired.
    ''' </summary>
    Private Shared Function GetPathNameSetting() As String
        Select Case ProjectMode
            Case 0
                Return PathNameSetting
            Case Else
                Return PathNameSetting2
        End Select
    End Function

    Private Shared Function GetPathNameProject() As String
        Select Case ProjectMode
            Case 0
                Return PathNameProject
            Case Else
                Return PathNameProject2
        End Select
    End Function

    Public Shared Sub SetProjectMode()
        ' Resets to zero first, then switches to mode 1 only if some argument is exactly "/2",
        ' compared case-sensitively.
        Dim args = Environment.GetCommandLineArgs()
        ProjectMode = 0
        For Each arg As String In args
            If arg = "/2" Then
                ProjectMode = 1
                Exit For
            End If
        Next
    End Sub

    Public Shared Function LoadSetting() As ProjectSetting
        Dim prjSetting As New ProjectSetting
        Try
            If My.Computer.FileSystem.FileExists(GetPathNameSetting) Then
                Dim serializer As New XmlSerializer(GetType(ProjectSetting))
                Using sr As New StreamReader(GetPathNameSetting, New UTF8Encoding(False))
                    ' Deserialize returns Object, so this assignment relies on an implicit
                    ' narrowing conversion.
                    prjSetting = serializer.Deserialize(sr)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
        Return prjSetting
    End Function

    Public Shared Sub SaveSetting(myProjectSetting As ProjectSetting)
        ' The folder is created first, because StreamWriter does not create missing directories.
        Dim saveDir As String = Path.GetDirectoryName(GetPathNameSetting)
        Try
            If Not My.Computer.FileSystem.DirectoryExists(saveDir) Then
                My.Computer.FileSystem.CreateDirectory(saveDir)
            End If
            Dim serializer As New XmlSerializer(GetType(ProjectSetting))
            ' False means the file is overwritten rather than appended to.
            Dim sw As New StreamWriter(GetPathNameSetting, False, New UTF8Encoding(False))
            serializer.Serialize(sw, myProjectSetting)
            sw.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Shared Function LoadProject() As ProjectCollection
        Return LoadProject(GetPathNameProject)
    End Function

    ''' <summary>
    ''' Takes an explicit path, so any project list file can be read with the same format.
    ''' </summary>
    Public Shared Function LoadProject(path As String) As ProjectCollection
        Dim myProjectList As New ProjectCollection
        Try
            If My.Computer.FileSystem.FileExists(path) Then
                Dim serializer As New XmlSerializer(GetType(ProjectCollection))
                Using sr As New StreamReader(path, New UTF8Encoding(False))
                    myProjectList = serializer.Deserialize(sr)
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
        Return myProjectList
    End Function

    Public Shared Sub SaveProject(myProjectCollection As ProjectCollection)
        SaveProject(myProjectCollection, GetPathNameProject)
    End Sub

    Public Shared Sub SaveProject(myProjectCollection As ProjectCollection, path As String)
        Dim saveDir As String = IO.Path.GetDirectoryName(path)
        Try
            ' GetDirectoryName returns an empty string for a bare file name such as "list.xml",
            ' which is written to the current directory without creating any folder.
            If Not String.IsNullOrEmpty(saveDir) Then
                If Not My.Computer.FileSystem.DirectoryExists(saveDir) Then
                    My.Computer.FileSystem.CreateDirectory(saveDir)
                End If
            End If

            Dim serializer As New XmlSerializer(GetType(ProjectCollection))
            Dim sw As New StreamWriter(path, False, New UTF8Encoding(False))
            serializer.Serialize(sw, myProjectCollection)
            sw.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
