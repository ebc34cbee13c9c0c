' Backs a settings dialog for paper size, orientation, title and field fonts, the path of the
' ひらいだしくん program and its data folder. On load it fills the paper and font lists and then loads
' the saved settings into the controls, keeping the settings object in a field. OK first checks
' that the program file exists, then writes the controls back into that same object and saves it.
' The two font size boxes share handlers that keep their text a whole number.
Imports System.IO
Imports System.Windows.Forms
Public Class FormSetting

    ''' <summary>
    ''' Filled by LoadSetting and written back by SaveSetting, so unchanged properties keep their
    ''' loaded values.
    ''' </summary>
    Private MyProjectSetting As ProjectSetting

    Private Sub FormSetting_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        'ウィンドウの位置を設定
        CommonGui.SetWindowLocation(Me)

        ' The lists must be filled first, because LoadSetting picks the paper size by searching
        ' the combo's items.
        Call InitSetting()
        Call LoadSetting()

    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click

        ' A missing program file leaves the dialog open and saves nothing.
        If Me.IsErrorExeFile() = True Then
            Exit Sub
        End If
        '設定の保存
        Call SaveSetting()

        'ウィンドウを閉じる
        Me.Close()

    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnCancel.Click
        'ウィンドウを閉じる
        Me.Close()
    End Sub

    Private Sub BtnPfeExePath_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnPfeExePath.Click
        ' An empty result means the dialog was cancelled, so the current path is kept.
        Dim strPath As String = SelectPfeExeFile(Me.TextPfeExePath.Text)
        If String.IsNullOrEmpty(strPath) = False Then
            Me.TextPfeExePath.Text = strPath
        End If
    End Sub

    Private Sub BtnPfeDataDir_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BtnPfeDataDir.Click
        Dim strDir As String = SelectPfeDataDir(Me.TextPfeDataDir.Text)
        If String.IsNullOrEmpty(strDir) = False Then
            Me.TextPfeDataDir.Text = strDir
        End If
    End Sub

    Private Sub TextFontSizeTitle_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextFontSizeField.TextChanged, TextFontSizeTitle.TextChanged
        Dim tb As ExTextBox = DirectCast(sender, ExTextBox)

        ' Val reads leading digits and gives 0 for empty text, so "012" becomes "12" and clearing
        ' the box gives "0". This keeps the text numeric for CInt in SaveSetting, even for pasted
        ' text such as "12abc", which becomes "12".
        tb.Text = Val(tb.Text).ToString("0")

        ' Replacing the text resets the caret, so it is moved back to the end.
        tb.SelectionStart = tb.Text.Length

    End Sub

    Private Sub TextFontSizeTitle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextFontSizeField.KeyDown, TextFontSizeTitle.KeyDown
        Select Case e.KeyCode
            Case Keys.Home
                ' Swallowing Home keeps the caret from jumping to the start of the number.
                e.Handled = True
        End Select
    End Sub

    Private Sub TextFontSizeTitle_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TextFontSizeField.KeyPress, TextFontSizeTitle.KeyPress
        '押されたキーが 0～9 でない場合は、イベントをキャンセルする
        Select Case e.KeyChar
            ' Backspace is let through so digits can still be deleted; every other non-digit key
            ' is dropped.
            Case ControlChars.Back, "0"c To "9"c
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub InitSetting()
        '用紙サイズコンボボックスの初期化
        Dim objPrintDocument As New System.Drawing.Printing.PrintDocument
        ComboPaperSize.Items.Clear()
        ' A new PrintDocument uses the default printer, so the list shows that printer's paper
        ' names.
        For Each ps As System.Drawing.Printing.PaperSize In objPrintDocument.PrinterSettings.PaperSizes
            ComboPaperSize.Items.Add(ps.PaperName)
        Next

        'フォントリストコンボボックスの初期化
        Dim fonts As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection()
        Dim fontList As FontFamily() = fonts.Families
        Dim font As FontFamily

        ComboFontNameTitle.Items.Clear()
        ComboFontNameField.Items.Clear()

        For Each font In fontList
            ComboFontNameTitle.Items.Add(font.Name)
            ComboFontNameField.Items.Add(font.Name)
        Next

    End Sub



    Private Sub LoadSetting()
        Dim pInfo As System.Diagnostics.FileVersionInfo

        pInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The label shows the running assembly's file version.
        Me.Label2.Text = "Version " + pInfo.FileVersion

        MyProjectSetting = ProjectIO.LoadSetting

        '用紙サイズを設定する
        Me.ComboPaperSize.SelectedIndex = -1
        ' An exact match for the saved name wins and ends the loop. Otherwise the first name
        ' starting with "A4" is kept as a fallback. For example, with "Letter", "A4", "A4 Small",
        ' "B5" and a saved "B5", index 1 is picked first and then index 3 replaces it. With no
        ' match and no A4 entry, nothing is selected.
        For index As Integer = 0 To ComboPaperSize.Items.Count - 1
            Dim paperName As String = CType(ComboPaperSize.Items(index), String)
            If paperName = MyProjectSetting.PaperName Then
                ComboPaperSize.SelectedIndex = index
                Exit For
            Else
                If paperName.StartsWith("A4") = True AndAlso ComboPaperSize.SelectedIndex = -1 Then
                    ComboPaperSize.SelectedIndex = index
                End If
            End If
        Next

        '用紙向きを設定する
        If MyProjectSetting.LandScape = True Then
            Me.RadioPaperYoko.Checked = True
        Else
            Me.RadioPaperTate.Checked = True
        End If

        'フォント名を設定する
        Me.ComboFontNameTitle.Text = MyProjectSetting.FontNameTitle
        Me.ComboFontNameField.Text = MyProjectSetting.FontNameField

        'フォントのサイズを設定する
        Me.TextFontSizeTitle.Text = MyProjectSetting.FontSizeTitle
        Me.TextFontSizeField.Text = MyProjectSetting.FontSizeField


        '設定する
        Me.TextPfeExePath.Text = MyProjectSetting.PfeExePath

        'Pfeデータ保存先
        Me.TextPfeDataDir.Text = MyProjectSetting.PfeDataDir


    End Sub

    Private Sub SaveSetting()
        MyProjectSetting.SetUpdateInfo()
        '用紙サイズを保存する
        MyProjectSetting.PaperName = ComboPaperSize.Text

        '用紙向きを保存する
        MyProjectSetting.LandScape = Me.RadioPaperYoko.Checked

        'フォント名を保存する
        MyProjectSetting.FontNameTitle = Me.ComboFontNameTitle.Text
        MyProjectSetting.FontNameField = Me.ComboFontNameField.Text

        'フォントのサイズを保存する
        MyProjectSetting.FontSizeTitle = CInt(Me.TextFontSizeTitle.Text)
        MyProjectSetting.FontSizeField = CInt(Me.TextFontSizeField.Text)

        '設定する
        MyProjectSetting.PfeExePath = Me.TextPfeExePath.Text

        'Pfeデータ保存先
        MyProjectSetting.PfeDataDir = Me.TextPfeDataDir.Text

        ProjectIO.SaveSetting(MyProjectSetting)
    End Sub

    Private Function SelectPfeExeFile(ByVal defaultPath As String) As String
        Dim openExeFileDialog As New OpenFileDialog()

        Dim oldPath As String
        oldPath = String.Empty
        ' This check matters because Path.GetDirectoryName rejects paths that contain invalid
        ' characters.
        If String.IsNullOrEmpty(defaultPath) = False AndAlso defaultPath.IndexOfAny(Path.GetInvalidPathChars()) < 0 Then
            ' The file dialog opens in the folder of the currently set exe, when its path is valid.
            oldPath = Path.GetDirectoryName(defaultPath)
        End If

        openExeFileDialog.FileName = ""
        openExeFileDialog.InitialDirectory = oldPath
        openExeFileDialog.Filter = "アプリケーション(*.EXE)|*.exe|すべてのファイル(*.*)|*.*"
        openExeFileDialog.FilterIndex = 1
        openExeFileDialog.Title = "ひらいだしくんのアプリケーションを選択してください"
        ' The process's current directory is restored after the dialog closes.
        openExeFileDialog.RestoreDirectory = True
        openExeFileDialog.CheckFileExists = True  'ファイルの存在チェック
        openExeFileDialog.CheckPathExists = True  'パスの存在チェック

        If (openExeFileDialog.ShowDialog() = DialogResult.OK) Then
            Return openExeFileDialog.FileName
        End If
        ' An empty string tells the caller that nothing was chosen.
        Return String.Empty

    End Function

    Private Function SelectPfeDataDir(ByVal defaultDir As String) As String
        Dim folderBrowserDialog As New FolderBrowserDialog()

        'フォルダ選択ダイアログの説明を指定
        folderBrowserDialog.Description = "データ保存先を指定してください。"

        'ダイアログのルートフォルダを指定
        folderBrowserDialog.RootFolder = Environment.SpecialFolder.Desktop

        'デフォルト位置を設定する
        folderBrowserDialog.SelectedPath = defaultDir

        '[新しいフォルダ]ボタンを表示
        folderBrowserDialog.ShowNewFolderButton = True

        'ダイアログを表示
        If folderBrowserDialog.ShowDialog(Me) = DialogResult.OK Then
            Return folderBrowserDialog.SelectedPath
        End If
        Return String.Empty
    End Function

    Private Function IsErrorExeFile() As Boolean
        ' Empty text counts as a missing file too, so OK cannot save a blank program path.
        If System.IO.File.Exists(Me.TextPfeExePath.Text) = False Then
            Dim s(2) As String
            s(0) = Me.TextPfeExePath.Text
            s(1) = "ひらいだしくんのアプリケーションが見つかりません。"
            s(2) = "設定を確認して再実行してください。"
            ' The three strings show the bad path, the error and a request to check the settings
            ' and try again.
            MessageDialog.Show(s, "ひらいだしくんの起動", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            Return True
        End If
        Return False
    End Function

End Class
