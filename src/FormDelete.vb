Imports System.Windows.Forms.Form
''' <summary>
''' Shared Show shadows Form.Show, so FormDelete.Show always opens a new modal instance and returns
''' which button closed it.
''' </summary>
Public Class FormDelete

#Region "メンバー変数"
    Private IsShown As Boolean = False          'ダイアログ表示処理済みフラグ
#End Region


#Region "イベント処理"
    ''' <summary>
    ''' フォームロード時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormDelete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '表示位置設定処理
        Call CommonGui.SetWindowLocation(Me)

        'フォームクリア処理
        Call CommonGui.ClearControlsContents(Me.Controls)

    End Sub

    ''' <summary>
    ''' フォーム表示時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FormDelete_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        'フラグをONにする
        IsShown = True

    End Sub


    ''' <summary>
    ''' OKボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnYes.Click

        'フォーム終了
        Me.Close()

    End Sub

    ''' <summary>
    ''' キャンセルボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNo.Click

        'フォーム終了
        Me.Close()

    End Sub


    ''' <summary>
    ''' 　メッセージダイアログを表示
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>ダイアログ表示処理</remarks>
    Public Shared Shadows Function Show() As System.Windows.Forms.DialogResult

        Using deleteDialog As New FormDelete
            ' LabelMessage1 keeps its designer placeholder text and no icon image is set on this path.
            Return deleteDialog.ShowDialog()
        End Using

    End Function

    ''' <summary>
    ''' 　メッセージダイアログを表示
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>ダイアログを表示するメソッド</remarks>
    Public Shared Shadows Function Show(ByVal text As String) As System.Windows.Forms.DialogResult

        Dim deleteDialog As New FormDelete
        deleteDialog.LabelMessage1.Text = text
        ' The bitmap matches the picture box size, so the icon drawn at 0,0 is shown without
        ' scaling.
        Dim MessageImage As New Bitmap(deleteDialog.PictureBoxIcon.Width, deleteDialog.PictureBoxIcon.Height)
        Using g As Graphics = Graphics.FromImage(MessageImage)
            g.DrawIcon(System.Drawing.SystemIcons.Question, 0, 0)
        End Using
        ' The Graphics object is already disposed here, but the bitmap stays alive because the
        ' picture box still uses it.
        deleteDialog.PictureBoxIcon.Image = MessageImage

        'ActiveControl と TabIndex の違いとは？
        deleteDialog.ActiveControl = deleteDialog.BtnNo

        ' Yes or No comes from the buttons' DialogResult, and closing from the title bar returns
        ' Cancel. The closed dialog and its icon are released here.
        Dim result As DialogResult = deleteDialog.ShowDialog()
        deleteDialog.Dispose() : MessageImage.Dispose()
        Return result

    End Function

#End Region

End Class
