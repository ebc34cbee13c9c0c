' A TextBox whose native control always stays multiline so its text rectangle can be set with
' EM_SETRECT. It draws its own single-pixel border after each paint, and changes its background
' with focus and enabled state. The public Multiline value is only recorded in m_Multiline, which
' OnKeyPress uses to drop Enter. TextPadding is stored and reapplied on every resize, because the
' rectangle is built from the current client size.
Option Strict On
Option Explicit On

''' <summary>
''' 枠線カスタマイズTextBoxクラス
''' </summary>
Public Class ExTextBox
    Inherits TextBox

    ''' <summary>
    ''' 位置・寸法情報構造体
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential)> _
    Structure Rect
        Dim Left As Integer     ' 左上隅の X 座標
        Dim Top As Integer      ' 左上隅の Y 座標
        Dim Right As Integer    ' 右下隅の X 座標
        Dim Bottom As Integer   ' 右下隅の Y 座標
        ''' <summary>
        ''' Setting Width or Height keeps Left or Top fixed and moves the opposite edge.
        ''' </summary>
        Property Width As Integer
            Get
                Return Right - Left
            End Get
            Set(value As Integer)
                Right = Left + value
            End Set
        End Property
        Property Height As Integer
            Get
                Return Bottom - Top
            End Get
            Set(value As Integer)
                Bottom = Top + value
            End Set
        End Property
    End Structure

    Private Const WM_PAINT = 15 ' 再描画メッセージ
    Private Const EM_GETRECT = 178 ' TextBox から Rectangle を取得のためのコード
    Private Const EM_SETRECT = 179 ' TextBox に Rectangle を設定のためのコード

    Private m_BorderColor As Color = SystemColors.ControlText
    Private m_TextPadding As Padding
    Private m_Multiline As Boolean

    Public Sub New()
        ' AutoSize is turned off so any height can be set, and Multiline is forced on because edit
        ' controls apply EM_SETRECT only in multiline mode.
        MyBase.AutoSize = False
        MyBase.Multiline = True
    End Sub

    ''' <summary>
    ''' lParam is ByRef so the Rect is passed as a pointer, which EM_GETRECT fills and EM_SETRECT
    ''' reads.
    ''' </summary>
    Private Declare Function SendMessage Lib "User32.dll" Alias "SendMessageA" (ByVal window As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByRef lParam As Rect) As Integer

    ''' <summary>
    ''' 境界線のカラー
    ''' </summary>
    <System.ComponentModel.Category("カスタム"), System.ComponentModel.Browsable(True),
    System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always),
    System.ComponentModel.DefaultValue(GetType(Color), "ControlText"),
    System.ComponentModel.Description("境界線の色です。BorderStyleプロパティがWindows.Forms.BorderStyle.FixedSingleの場合のみ有効です。"),
    System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)>
    Public Property BorderColor As Color
        Set(value As Color)
            m_BorderColor = value
            ' Invalidate leads to WM_PAINT, after which WndProc redraws the border in the new
            ' colour.
            Invalidate()
        End Set
        Get
            Return m_BorderColor
        End Get
    End Property

    ''' <summary>
    ''' テキスト描画領域の余白
    ''' </summary>
    Public Property TextPadding As Padding
        Set(value As Padding)
            m_TextPadding = value
            SetPadding(value)
        End Set
        Get
            Return m_TextPadding
        End Get
    End Property

    ''' <summary>
    ''' Shadowed only to hide it from the property grid; both accessors pass straight through to the
    ''' base.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Shadows Property AutoSize As Boolean
        Get
            Return MyBase.AutoSize
        End Get
        Set(value As Boolean)
            MyBase.AutoSize = value
        End Set
    End Property

    Public Overrides Property Multiline As Boolean
        Get
            Return m_Multiline
        End Get
        Set(value As Boolean)
            m_Multiline = value
            ' Whatever is assigned, the native control stays multiline, so single-line behaviour
            ' comes only from the Enter filter in OnKeyPress.
            MyBase.Multiline = True
        End Set
    End Property

    ''' <summary>
    ''' WndProcメッセージ
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' The base paints first, so the border drawn afterwards lies on top of the native
        ' painting.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case WM_PAINT
                DrawRectangle()
        End Select
    End Sub

    ''' <summary>
    ''' 枠線を描画
    ''' </summary>
    Protected Overridable Sub DrawRectangle()
        If BorderStyle = BorderStyle.FixedSingle Then
            Using g = CreateGraphics()
                Dim r As Rectangle = ClientRectangle

                Using p As New Pen(BorderColor)
                    ' One is subtracted because a 1-pixel pen covers width + 1 pixels; a 100x20
                    ' client gives a rectangle from (0,0) to (99,19).
                    g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' 段落下げ
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' The rectangle is in client pixels, so a new size needs it recomputed from the stored
        ' padding.
        SetPadding(m_TextPadding)
    End Sub

    ''' <summary>
    ''' フォーカス取得時に背景色変更＆全選択
    ''' </summary>
    Protected Overrides Sub OnEnter(e As EventArgs)
        MyBase.OnEnter(e)

        ' The focus colour lasts until OnLeave or OnEnabledChanged sets White or WhiteSmoke.
        Me.BackColor = Color.AliceBlue
        Me.SelectAll()
    End Sub

    ''' <summary>
    ''' フォーカス喪失時に背景色変更
    ''' </summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        MyBase.OnLeave(e)

        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' キープレス時に改行を無視
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        ' vbCr is the character that Enter produces, and marking it handled keeps it from
        ' inserting a line break.
        If m_Multiline = False AndAlso e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' 使用可否
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        If Me.Enabled Then
            Me.BackColor = Color.White
        Else
            Me.BackColor = Color.WhiteSmoke
        End If
    End Sub

    ''' <summary>
    ''' テキスト変更
    ''' </summary>
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' テキストボックス段落下げを取得
    ''' </summary>
    ''' <returns>Padding</returns>
    Private Function GetPadding() As Padding
        Dim clientSize As Size
        Dim r As New Rect

        clientSize = Me.ClientSize
        SendMessage(Me.Handle, EM_GETRECT, IntPtr.Zero, r)
        ' Right and bottom padding are recovered by subtracting from the client size; a 200x30
        ' client with rect (4,2,196,28) gives padding 4,2,4,2.
        Return New Padding(r.Left, r.Top, clientSize.Width - r.Right, clientSize.Height - r.Bottom)
    End Function

    ''' <summary>
    ''' テキストボックス段落下げを設定
    ''' </summary>
    ''' <param name="value">Padding</param>
    Private Sub SetPadding(value As Padding)
        Dim clientSize As Size
        Dim r As New Rect

        clientSize = Me.ClientSize
        r.Left = value.Left
        r.Top = value.Top
        ' A 200x30 client with padding 4 on every side gives the rect (4,4,196,26).
        r.Right = clientSize.Width - value.Right
        r.Bottom = clientSize.Height - value.Bottom

        SendMessage(Me.Handle, EM_SETRECT, IntPtr.Zero, r)
    End Sub

End Class
