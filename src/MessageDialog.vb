' Shows a modal message box built from this form's own labels, picture box and buttons, and is
' reached through shared Shadows overloads in place of MessageBox.Show. The detailed overload
' fills up to three message lines, paints a system icon into a new bitmap, moves the requested
' buttons into three panels and focuses the default button before calling ShowDialog. Each button
' handler only closes the form.
Option Strict On

Imports System.Windows.Forms

Public Class MessageDialog
    Private IsShown As Boolean = False

    Private Sub MessageDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load fires when ShowDialog is called, so these helpers run after Show has already set
        ' the caption, labels, icon and buttons.
        Call CommonGui.SetWindowLocation(Me)
        Call CommonGui.ClearControlsContents(Me.Controls)
    End Sub

    Private Sub MessageDialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.IsShown = True
    End Sub

    ''' <summary>
    ''' Closing ends ShowDialog, which returns the DialogResult the form holds at that moment.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub

    Private Sub BtnAbort_Click(sender As Object, e As EventArgs) Handles BtnAbort.Click
        Me.Close()
    End Sub

    Private Sub BtnRetry_Click(sender As Object, e As EventArgs) Handles BtnRetry.Click
        Me.Close()
    End Sub

    Private Sub BtnIgnore_Click(sender As Object, e As EventArgs) Handles BtnIgnore.Click
        Me.Close()
    End Sub

    Private Sub BtnYes_Click(sender As Object, e As EventArgs) Handles BtnYes.Click
        Me.Close()
    End Sub

    Private Sub BtnNo_Click(sender As Object, e As EventArgs) Handles BtnNo.Click
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the form as designed, with no text, icon or button setup; Using disposes it once the
    ''' modal loop ends.
    ''' </summary>
    Public Shared Shadows Function Show() As DialogResult
        Using instance As New MessageDialog
            Return instance.ShowDialog
        End Using
    End Function

    Public Shared Shadows Function Show(
                                    ByVal text As String(),
                                    ByVal caption As String,
                                    ByVal buttons As MessageBoxButtons,
                                    ByVal icon As MessageBoxIcon,
                                    ByVal defaultButton As MessageBoxDefaultButton
                                    ) As DialogResult
        Dim instance As New MessageDialog
        instance.Text = caption
        instance.LabelMessage1.Text = String.Empty
        instance.LabelMessage2.Text = String.Empty
        instance.LabelMessage3.Text = String.Empty
        ' Only the first three entries are used: an empty array leaves every label blank, and a
        ' Nothing array throws here.
        If text.Count > 0 Then
            instance.LabelMessage1.Text = text(0)
        End If
        If text.Count > 1 Then
            instance.LabelMessage2.Text = text(1)
        End If
        If text.Count > 2 Then
            instance.LabelMessage3.Text = text(2)
        End If

        '----------------------------------------
        Dim piconSrc As PictureBox = instance.PictureBoxIcon

        ' The bitmap matches the picture box size and the icon is drawn at its top-left corner, so
        ' a smaller box clips the icon.
        Dim img As New Bitmap(piconSrc.Width, piconSrc.Height)
        Dim ico As System.Drawing.Icon = Nothing
        Select Case icon
            ' Hand and Stop share Error's enum value, Exclamation shares Warning's and Asterisk
            ' shares Information's, so they land in these cases too; None leaves ico Nothing and
            ' the bitmap blank.
            Case MessageBoxIcon.Error
                ico = System.Drawing.SystemIcons.Hand
            Case MessageBoxIcon.Question
                ico = System.Drawing.SystemIcons.Question
            Case MessageBoxIcon.Warning
                ico = System.Drawing.SystemIcons.Exclamation
            Case MessageBoxIcon.Information
                ico = System.Drawing.SystemIcons.Asterisk
        End Select

        'ImageオブジェクトのGraphicsオブジェクトを作成する
        Using g As Graphics = Graphics.FromImage(img)
            '図を描く
            If ico IsNot Nothing Then
                g.DrawIcon(ico, 0, 0)
            End If
        End Using

        '表示する
        piconSrc.Image = img

        '----------------------------------------
        Dim firstButton As Button = Nothing
        Dim secondButton As Button = Nothing
        Dim lastButton As Button = Nothing
        ' A value not listed here leaves all three variables Nothing, so no button is placed.
        Select Case buttons
            Case MessageBoxButtons.OK
                firstButton = instance.BtnOK
            Case MessageBoxButtons.OKCancel
                firstButton = instance.BtnOK
                secondButton = instance.BtnCancel
            Case MessageBoxButtons.AbortRetryIgnore
                firstButton = instance.BtnAbort
                secondButton = instance.BtnRetry
                lastButton = instance.BtnIgnore
            Case MessageBoxButtons.YesNoCancel
                firstButton = instance.BtnYes
                secondButton = instance.BtnNo
                lastButton = instance.BtnCancel
            Case MessageBoxButtons.YesNo
                firstButton = instance.BtnYes
                secondButton = instance.BtnNo
            Case MessageBoxButtons.RetryCancel
                firstButton = instance.BtnRetry
                secondButton = instance.BtnCancel
        End Select

        '----------------------------------------
        If firstButton IsNot Nothing Then
            ' Buttons go to panels by slot, each at (5, 15) inside its panel, which is then made
            ' visible; with OKCancel, BtnOK fills PanelButton1, BtnCancel fills PanelButton2, and
            ' PanelButton3 is left untouched.
            firstButton.Location = New Point(5, 15)
            firstButton.Visible = True
            firstButton.Parent = instance.PanelButton1
            firstButton.Parent.Visible = True
        End If

        If secondButton IsNot Nothing Then
            secondButton.Location = New Point(5, 15)
            secondButton.Visible = True
            secondButton.Parent = instance.PanelButton2
            secondButton.Parent.Visible = True
        End If

        If lastButton IsNot Nothing Then
            lastButton.Location = New Point(5, 15)
            lastButton.Visible = True
            lastButton.Parent = instance.PanelButton3
            lastButton.Parent.Visible = True
        End If

        '----------------------------------------
        Select Case defaultButton
            ' The default is chosen by slot, not by button: YesNo with Button2 focuses BtnNo,
            ' while Button3 on a two-button set assigns Nothing.
            Case MessageBoxDefaultButton.Button1
                instance.ActiveControl = firstButton
            Case MessageBoxDefaultButton.Button2
                instance.ActiveControl = secondButton
            Case MessageBoxDefaultButton.Button3
                instance.ActiveControl = lastButton
        End Select

        ' ShowDialog does not dispose the form, so the result is saved in ret before the form and
        ' bitmap are disposed.
        Dim ret As DialogResult = instance.ShowDialog
        ' The closed dialog and its icon are released here.
        instance.Dispose() : img.Dispose()
        Return ret
    End Function
End Class
