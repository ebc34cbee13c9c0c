''' <summary>
''' Holds print and path settings. The constructor stamps version, date and time through
''' SetUpdateInfo, then sets the defaults: A4 landscape paper with 14-point titles and 10-point
''' fields.
''' </summary>
Public Class ProjectSetting
    Public Version As String
    Public UpdateDate As String
    Public UpdateTime As String

    Public PaperName As String
    Public LandScape As Boolean

    Public FontNameTitle As String
    Public FontNameField As String
    Public FontSizeTitle As Integer
    Public FontSizeField As Integer


    Public PfeExePath As String
    Public PfeDataDir As String

    Public Sub New()
        Me.SetUpdateInfo()
        PaperName = "A4"
        LandScape = True
        FontNameTitle = "ＭＳ 明朝"
        FontNameField = "ＭＳ 明朝"
        FontSizeTitle = 14
        FontSizeField = 10

        ' The paths are built by plain concatenation under the 32-bit Program Files folder and the
        ' user's Documents folder.
        PfeExePath = System.Environment.GetFolderPath(
            System.Environment.SpecialFolder.ProgramFilesX86) _
            + "\Evdera\Pfe11\Pw11.exe"
        PfeDataDir = System.Environment.GetFolderPath(
            System.Environment.SpecialFolder.Personal) + "\PfeData"
    End Sub

    Public Sub SetUpdateInfo()
        Dim appInfo As System.Reflection.Assembly
        appInfo = System.Reflection.Assembly.GetExecutingAssembly()
        Me.Version = appInfo.GetName().Version.ToString()
        ' These custom formats replace "/" and ":" with the current culture's date and time
        ' separators.
        UpdateDate = (DateTime.Now.ToString("yyyy/MM/dd"))
        UpdateTime = (DateTime.Now.ToString("HH:mm:ss"))
    End Sub

End Class
